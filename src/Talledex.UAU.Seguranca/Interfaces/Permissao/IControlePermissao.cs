/*
 * Permission queries for a login, a program and a numeric permission, optionally scoped by company
 * and obra.
 */
namespace Talledex.UAU.Seguranca.Interfaces.Permissao
{
    public interface IControlePermissao
    {
        IValidadePermissao UsuarioPossuiPermissaoInterface(string loginUsuario, string programa, int permissao);
        IValidadePermissao UsuarioPossuiPermissaoInterface(string loginUsuario, short empresa, string obra, string programa, int permissao);
    }
}
