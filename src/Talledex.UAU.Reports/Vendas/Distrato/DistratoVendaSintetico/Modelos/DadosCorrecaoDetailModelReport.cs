/*
 * Carries a sale's correction and penalty settings for the cancellation report, pairing each raw
 * value with a read-only text for display. Flags become "0 - Não" or "1 - Sim", month counts gain
 * a " meses " suffix, and stored fractions for the penalty and late interest are scaled to
 * percentages.
 */
namespace Talledex.UAU.Reports.Vendas.Distrato.DistratoVendaSintetico.Modelos
{
    public class DadosCorrecaoDetailModelReport
    {
        public int reajusteAnual { get; set; }
        public string reajusteAnualDesc
        {
            get
            {
                // Only 0 reads as Não; any other value, such as 2, shows as "1 - Sim", and the
                // other flag descriptions follow the same rule.
                return reajusteAnual == 0 ? "0 - Não" : "1 - Sim";
            }
        }

        public int gerarResiduo { get; set; }
        public string gerarResiduoDesc
        {
            get
            {
                return gerarResiduo == 0 ? "0 - Não" : "1 - Sim";
            }
        }

        public int temPlanoIdx { get; set; }
        public string temPlanoIdxDesc
        {
            get
            {
                return temPlanoIdx == 0 ? "0 - Não" : "1 - Sim";
            }
        }

        public byte zerarCorNegativa { get; set; }
        public string zerarCorNegativaDesc
        {
            get
            {
                return zerarCorNegativa == 0 ? "0 - Não" : "1 - Sim";
            }
        }

        public short retrocaoIdx { get; set; }
        /// <summary>
        /// The setter ignores assignments; a value of 12 becomes "12 meses " with a trailing space.
        /// </summary>
        public string retrocaoIdxDesc { get { return retrocaoIdx.ToString() + " meses "; } set { } }

        public short periodoReajuste { get; set; }
        public string periodoReajusteDesc { get { return periodoReajuste.ToString() + " meses "; } set { } }

        public int corProRata { get; set; }
        public string corProRataDesc
        {
            get
            {
                return corProRata == 0 ? "0 - Não" : "1 - Sim";
            }
        }

        public byte corCrescente { get; set; }
        public string corCrescenteDesc
        {
            get
            {
                return corCrescente == 0 ? "0 - Não" : "1 - Sim";
            }
        }

        public double multaVenda { get; set; }
        /// <summary>
        /// Multiplies the stored fraction by 100 for display, so 0.5 gives 50; assigning to it
        /// leaves multaVenda unchanged.
        /// </summary>
        public double multaVendaPorcentagem { get { return multaVenda * 100; } set { } }

        public double jurosAtrVenda { get; set; }
        public double jurosAtrVendaPorcentagem { get { return jurosAtrVenda * 100; } set { } }
    }
}
