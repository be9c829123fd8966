/*
 * Holds the configuration flags for a distrato and its minimum percentage, which is stored as a
 * fraction and shown scaled by 100.
 */
namespace Talledex.UAU.Reports.Vendas.Distrato.DistratoVenda.Modelos
{
    public class ConfiguracaoDetailModelReport
    {
        public int devolverPorcentagemMinima { get; set; }

        public double porcentagemMinima { get; set; }
        /// <summary>
        /// The setter discards any value written, so a stored fraction of 0.1 always reads back as
        /// 10.
        /// </summary>
        public double porcentagemMinCalc
        {
            get { return porcentagemMinima * 100; }
            set { }
        }

        public int abaterCustaSeg { get; set; }

        public int abaterDesconto { get; set; }

        public int corrigirCustaSeg { get; set; }

        public byte gerarProcessoPgto { get; set; }

        public byte gerarParcelaPgto { get; set; }
    }
}
