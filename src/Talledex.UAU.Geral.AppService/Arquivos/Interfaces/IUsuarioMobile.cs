/*
 * Mobile user record; DataCad_usrm is a string, not a DateTime.
 */
namespace Talledex.UAU.Geral.AppService.Arquivos.Interfaces
{
    public interface IUsuarioMobile
    {
        string Login_usrm { get; set; }
        string DataCad_usrm { get; set; }
        string Nome_usr { get; set; }
    }
}
