namespace Talledex.UAU.Geral.AppService.DocumentosDigitais.Interfaces.DocuSign
{
    /// <summary>
    /// Keys of the integration (integration key, RSA pair, user, sender), the authorization code, production (1) or test (0), and whether it is active.
    /// </summary>
    public interface IConfiguracaoModel
    {
        string CodeGenerate { get; set; }
        string IntegrationKey { get; set; }
        string RSAPrivate { get; set; }
        string RSAPublic { get; set; }
        string UserName { get; set; }
        string Remetente { get; set; }
        byte AmbienteProducao { get; set; }
        byte Ativo { get; set; }
    }
}
