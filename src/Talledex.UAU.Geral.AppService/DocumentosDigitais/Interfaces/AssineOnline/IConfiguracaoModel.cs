namespace Talledex.UAU.Geral.AppService.DocumentosDigitais.Interfaces.AssineOnline
{
    /// <summary>
    /// Login of the integration: user, password and whether it is active (0 or 1).
    /// </summary>
    public interface IConfiguracaoModel
    {
        string UserName { get; set; }
        string PassWord { get; set; }
        byte Ativo { get; set; }
    }
}
