namespace Talledex.UAU.Geral.AppService.DocumentosDigitais.Interfaces.ClickSign
{
    /// <summary>
    /// Access token and HMAC key of the integration, production (1) or test (0) address, and whether it is active.
    /// </summary>
    public interface IConfiguracaoModel
    {
        string tokenAccess { get; set; }
        string hmac { get; set; }
        byte urlProducao { get; set; }
        byte ativo { get; set; }
    }
}
