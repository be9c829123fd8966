using System;
using System.Collections.Generic;

namespace Talledex.UAU.Seguranca.LGPD.Interfaces
{
    /// <summary>
    /// Disposable audit-log contract: GravarLog records an action against a context and a code,
    /// with the context given as an int or a ContextoLog, optionally with an origin. The Buscar
    /// methods read controllers, people and a person's logs.
    /// </summary>
    public interface ILogAuditoria : IDisposable
    {
        void GravarLog(enTipoAcao tipoAcao, int tipoContexto, int codigo);

        void GravarLog(enTipoAcao tipoAcao, LGPD.Logs.ContextoLog contexto, int codigo);

        void GravarLog(enTipoAcao tipoAcao, int tipoContexto, int codigo, string origem);

        T BuscarControlador<T>(int codigoControlador);

        T BuscarPessoa<T>(int codigo, int tipo);

        List<T> BuscarLogsPorCodigoPessoa<T>(int codigo, int TipoPessoa);
    }
}
