/*
 * Carries one cost line of the distrato report, with a label that joins the type and the
 * description.
 */
namespace Talledex.UAU.Reports.Vendas.Distrato.DistratoVenda.Modelos
{
    public class CustasDetailModelReport
    {
        public int status { get; set; }

        public string tipo { get; set; }
        
        public string descricao { get; set; }

        public string descricaoCusta { get; set; }

        public int numeroParcela { get; set; }

        public int numeroParcelaGeral { get; set; }

        public double valorCorrigido { get; set; }

        /// <summary>
        /// The setter ignores writes; type "A" and description "Taxa" read as "A-Taxa", and a null
        /// part becomes an empty string.
        /// </summary>
        public string tipoDescricao
        {
            get { return tipo + "-" + descricao; }
            set { }
        }

    }
}
