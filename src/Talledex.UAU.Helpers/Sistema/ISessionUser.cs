/*
 * Session data for the user; it is disposable, and only EmpresaAtiva can be changed through the
 * interface.
 */
using System;

namespace Talledex.UAU.Helpers.Sistema
{
    public interface ISessionUser : IDisposable
    {
        string UsuarioUAU { get; }
        string ModuloUau { get; }
        int    EmpresaAtiva { get; set; }
        string CodigoCliente { get; }
        string NomeCliente { get; }
        bool   VersaoTeste { get; }
    }
}
