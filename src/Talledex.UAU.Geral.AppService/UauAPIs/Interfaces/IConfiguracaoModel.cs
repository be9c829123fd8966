/*
 * Settings contract of four strings, among them a URL and a password, plus a Valido flag.
 */
namespace Talledex.UAU.Geral.AppService.UauAPIs.Interfaces
{
    public interface IConfiguracaoModel
    {
        string EnderecoUrl { get; set; }
        string UsuarioUAU { get; set; }
        string UsuarioAD { get; set; }
        string Senha { get; set; }
        bool Valido { get; set; }
    }
}
