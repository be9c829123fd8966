/*
 * Holds one product row of the distrato, with its values and a label that joins its code and
 * description.
 */
namespace Talledex.UAU.Reports.Vendas.Distrato.DistratoVenda.Modelos
{
    public class ProdutosDetailModelReport
    {
        public int codigoProduto { get; set; }

        public double valorProduto { get; set; }

        public double valorPrecoMinimo { get; set; }

        public string descricaoProduto { get; set; }

        /// <summary>
        /// Code 12 with description "Lote" reads as "12 - Lote"; the setter discards writes.
        /// </summary>
        public string produto
        {
            get { return codigoProduto.ToString() + " - " + descricaoProduto; }
            set { }
        }

        public string identificadorUnidade { get; set; }
    }
}
