/*
 * Holds three integer counters that are set together by the constructor or start at zero, with
 * public setters for later changes.
 */
namespace Talledex.UAU.TeldeLin.HCM
{
    class ContadorExecucao
    {
        public int Sucesso { get; set; }
        public int Falha { get; set; }
        public int Total { get; set; }
        /// <summary>
        /// Total is stored as passed in; nothing here derives it from, or checks it against,
        /// Sucesso and Falha.
        /// </summary>
        public ContadorExecucao (int sucesso, int falha, int total)
        {
            this.Sucesso = sucesso;
            this.Falha = falha;
            this.Total = total;
        }
        /// <summary>
        /// Leaves all three counters at the int default of zero.
        /// </summary>
        public ContadorExecucao()
        {

        }
    }
}
