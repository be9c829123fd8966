namespace Talledex.UAU.Geral.AppService.GerAcrescAutProUAU.Interface
{
    /// <summary>
    /// The automatic readjustment configuration: its number, description, CAP, accounting history
    /// and correction period.
    /// </summary>
    public interface IConfiguracaoGerAut
    {
        int Num_cgrap { get; set; }
        string Descricao_cgrap { get; set; }
        string Cap_cgrap { get; set; }
        string HistContabil_cgrap { get; set; }
        int PeriodoCorrecao_cgrap { get; set; }
    }
}
