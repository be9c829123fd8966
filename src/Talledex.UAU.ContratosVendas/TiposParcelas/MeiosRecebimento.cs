/*
 * Implements IMeiosRecebimento by creating a fresh MeiosRecebimentoRepository per call and passing
 * the caller's type T straight through to its generic Consultar; T must be a class implementing
 * IDtoMeiosRecebimento.
 */
using Talledex.UAU.ContratosVendas.Interfaces.TiposParcelas;
using Talledex.UAU.ContratosVendas.Repositorios;

namespace Talledex.UAU.ContratosVendas.TiposParcelas
{
    class MeiosRecebimento : IMeiosRecebimento
    {
        public T[] ConsultarMeiosRecebimento<T>() where T : class, IDtoMeiosRecebimento
        {
            MeiosRecebimentoRepository repositorio = new MeiosRecebimentoRepository();
            return repositorio.Consultar<T>();
        }
    }
}
