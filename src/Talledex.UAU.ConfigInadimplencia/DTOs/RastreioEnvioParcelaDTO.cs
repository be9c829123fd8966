namespace Talledex.UAU.ConfigInadimplencia.DTOs
{
    /// <summary>
    /// Pairs the inclusion trace with the write-off trace for one installment.
    /// </summary>
    public class RastreioEnvioParcelaDTO
    {
        /// <summary>
        /// Rastreio de dados de inclusão.
        /// </summary>
        public DadosRastreioDTO Inclusao { get; set; }

        /// <summary>
        /// Rastreio de dados de baixa.
        /// </summary>
        public DadosRastreioDTO Baixa { get; set; }

        /// <summary>
        /// Both traces start as empty objects rather than null, so callers can set fields without
        /// checking for null first.
        /// </summary>
        public RastreioEnvioParcelaDTO()
        {
            Inclusao = new DadosRastreioDTO();
            Baixa = new DadosRastreioDTO();
        }
    }
}
