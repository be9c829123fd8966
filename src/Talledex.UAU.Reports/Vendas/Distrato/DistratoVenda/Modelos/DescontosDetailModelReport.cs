/*
 * Describes one discount or surcharge line, storing its rate as a fraction. It derives a
 * percentage, a total amount and two text labels from the stored codes. Every derived setter
 * ignores writes.
 */
namespace Talledex.UAU.Reports.Vendas.Distrato.DistratoVenda.Modelos
{
    public class DescontosDetailModelReport
    {
        public double porcentagemDesconto { get; set; }
        /// <summary>
        /// A stored rate of 0.05 reads as 5.
        /// </summary>
        public double porcentagem
        {
            get { return porcentagemDesconto * 100; }
            set { }
        }
        public int tipoDesconto { get; set; }

        public double valorBase { get; set; }

        public string descricao { get; set; }

        public byte tipo { get; set; }

        public int coeficiente { get; set; }
        public string tipoParcela { get; set; }

        /// <summary>
        /// Multiplies the base, the coefficient and the fractional rate, so 1000 × 2 × 0.05 gives
        /// 100. A zero coefficient or a zero rate yields zero.
        /// </summary>
        public double totalDesconto
        {
            get { return valorBase * coeficiente * porcentagemDesconto; }
            set { }
        }

        public string descricaoTipo
        {
            get { return RetornarDescricaoTipo(); }
            set { }
        }

        /// <summary>
        /// Only tipo 0 means a discount; every other byte value, 1 through 255, is labelled as a
        /// surcharge.
        /// </summary>
        private string RetornarDescricaoTipo()
        {
            if (tipo == 0)
            {
                return "Desconto";
            }

            return "Acréscimo";
        }

        public string sobre
        {
            get { return RetornarSobre(); }
            set { }
        }

        /// <summary>
        /// Codes 0 to 5 map to fixed labels; any other value, including negatives, falls to the
        /// default label.
        /// </summary>
        private string RetornarSobre()
        {
            switch (tipoDesconto)
            {
                case 0:
                    return "Produto";
                case 1:
                    return "Parcelas";
                case 2:
                    return "Preço Mínimo";
                case 3:
                    return "Livre";
                case 4:
                    return "Valor Atualizado";
                case 5:
                    return "Comissão";
                default:
                    return "Tipo Parcela";
            }
        }
    }
}
