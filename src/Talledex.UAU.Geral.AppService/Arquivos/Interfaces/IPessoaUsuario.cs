/*
 * Person or user record with four lower-case string members: identifier, name, email and type.
 */
namespace Talledex.UAU.Geral.AppService.Arquivos.Interfaces
{
    public interface IPessoaUsuario
    {
        string identificador { get; set; }
        string nome { get; set; }
        string email { get; set; }
        string tipo { get; set; }
    }
}
