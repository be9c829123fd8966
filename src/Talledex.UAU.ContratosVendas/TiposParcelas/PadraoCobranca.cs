/*
 * Implements IPadraoCobranca as a pass-through with no shared state. Each method creates its own
 * PadraoCobrancaRepository and forwards its arguments unchanged. It either queries by tipoParcela
 * into the caller-chosen DTO type T, or deletes by empresa, obra and tipoParc.
 */
using Talledex.UAU.ContratosVendas.Interfaces.TiposParcelas;
using Talledex.UAU.ContratosVendas.Repositorios;


namespace Talledex.UAU.ContratosVendas.TiposParcelas
{
    class PadraoCobranca : IPadraoCobranca
    {
        public T[] ConsultarPadraoCobranca<T>(string tipoParcela) where T : class, IDtoPadraoCobranca
        {
            PadraoCobrancaRepository repositorio = new PadraoCobrancaRepository();
            return repositorio.Consultar<T>(tipoParcela);
        }

        public void DeletarPadraoCobranca(short empresa, string obra, string tipoParc)
        {

            PadraoCobrancaRepository repositorio = new PadraoCobrancaRepository();
            repositorio.Deletar(empresa, obra, tipoParc);

        }
    }
}
