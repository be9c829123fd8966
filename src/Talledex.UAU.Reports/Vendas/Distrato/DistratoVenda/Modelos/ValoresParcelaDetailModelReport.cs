/*
 * Holds each installment value component as a base amount, a corrected amount and a status code. A
 * private total sums the corrected amounts whose status is -1, adding charges and subtracting the
 * three discount components. totalValores then adds a separately held cession amount. Writing
 * totalValores stores only the difference from that sum, so reads return the written value while
 * the components stay unchanged.
 */
namespace Talledex.UAU.Reports.Vendas.Distrato.DistratoVenda.Modelos
{
    public class ValoresParcelaDetailModelReport
    {
        public double Principal { get; set; }

        public double PrincipalCor { get; set; }

        /// <summary>
        /// Only status -1 counts a component into the total; any other status leaves it out.
        /// </summary>
        public int PrincipalStatus { get; set; }

        public double JurosParcela { get; set; }

        public double JurosParcelaCor { get; set; }

        public int JurosParcelaStatus { get; set; }

        public double Correcao { get; set; }

        public double CorrecaoCor { get; set; }

        public int CorrecaoStatus { get; set; }

        public double Acrescimo { get; set; }

        public double AcrescimoCor { get; set; }

        public int AcrescimoStatus { get; set; }

        public double Desconto { get; set; }

        public double DescontoCor { get; set; }

        public int DescontoStatus { get; set; }

        public double Multa { get; set; }

        public double MultaCor { get; set; }

        public int MultaStatus { get; set; }

        public double JurosAtraso { get; set; }

        public double JurosAtrasoCor { get; set; }

        public int JurosAtrasoStatus { get; set; }

        public double CorrecaoAtraso { get; set; }

        public double CorrecaoAtrasoCor { get; set; }

        public int CorrecaoAtrasoStatus { get; set; }

        public double TaxaBoleto { get; set; }

        public double TaxaBoletoCor { get; set; }

        public int TaxaBoletoStatus { get; set; }

        public double DescontoCusta { get; set; }

        public double DescontoCustaCor { get; set; }

        public int DescontoCustaStatus { get; set; }

        public double DescontoImposto { get; set; }

        public double DescontoImpostoCor { get; set; }

        public int DescontoImpostoStatus { get; set; }

        /// <summary>
        /// Public field holding the cession amount that is added on top of the component sum. It is
        /// set either directly or through the totalValores setter.
        /// </summary>
        public double _cessaoDireito;

        /// <summary>
        /// Recomputed from the current components on every read; the setter discards writes.
        /// </summary>
        private double _totalParcelas
        {
            get { return ConsultarValores(); }
            set { }
        }

        /// <summary>
        /// If the components sum to 800 and _cessaoDireito is 50, this reads 850.
        /// </summary>
        public double totalValores
        {
            get { return _totalParcelas + _cessaoDireito; }
            // Writing 1000 when the components sum to 800 stores 200, so a later read gives 1000.
            // If a component changes afterwards, the total shifts by exactly that change.
            set { _cessaoDireito = value - _totalParcelas; }
        }

        /// <summary>
        /// Starts at zero and visits the eleven components in a fixed order. A component whose
        /// status is not -1 contributes nothing, so with every status at 0 the result is 0.
        /// </summary>
        private double ConsultarValores()
        {
            double valor = 0.0;

            if (PrincipalStatus == -1)
            {
                valor = valor + PrincipalCor; 
            }

            if (JurosParcelaStatus == -1)
            {
                valor = valor + JurosParcelaCor;
            }

            if (CorrecaoStatus == -1)
            {
                valor = valor + CorrecaoCor;
            }

            if (AcrescimoStatus == -1)
            {
                valor = valor + AcrescimoCor;
            }

            // Discounts subtract: a principal of 1000 and a discount of 100, both with status -1,
            // give 900.
            if (DescontoStatus == -1)
            {
                valor = valor - DescontoCor;
            }

            if (MultaStatus == -1)
            {
                valor = valor + MultaCor;
            }

            if (JurosAtrasoStatus == -1)
            {
                valor = valor + JurosAtrasoCor;
            }

            if (CorrecaoAtrasoStatus == -1)
            {
                valor = valor + CorrecaoAtrasoCor;
            }

            if (TaxaBoletoStatus == -1)
            {
                valor = valor + TaxaBoletoCor;
            }

            // The cost discount and the tax discount also subtract, like the plain discount, when
            // their status is -1.
            if (DescontoCustaStatus == -1)
            {
                valor = valor - DescontoCustaCor;
            }

            if (DescontoImpostoStatus == -1)
            {
                valor = valor - DescontoImpostoCor;
            }

            return valor;
        }
    }
}
