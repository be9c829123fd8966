/*
 * Declares user lookups: by login with the loginAD flag, returning a Recordset, and by key,
 * returning Usuarios.
 */
using Talledex.UAU.Repositorio;
using UAUADODB;

namespace Talledex.UAU.Seguranca.Interfaces.Gerenciadoras
{
    public interface IGerUsuarios
    {
        Recordset ConsultarUsuarioPorLogin(string login, bool loginAD);
        Usuarios ConsultarUsuarioPorChave(string strUsuario);
    }
}
