namespace Talledex.UAU.Geral.AppService.DocumentosDigitais.Interfaces.SeniorSign
{
    /// <summary>
    /// Login of the integration, its connectors, production or test, and whether it is active.
    /// </summary>
    public interface IConfiguracaoModel
    {
        string Username { get; set; }
        string Password { get; set; }
        string Conectors { get; set; }
        bool AmbienteProducao { get; set; }
        byte Ativo { get; set; }
    }
}
