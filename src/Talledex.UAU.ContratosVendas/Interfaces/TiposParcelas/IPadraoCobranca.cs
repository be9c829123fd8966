/*
 * Queries rows for a tipoParcela string into caller-typed arrays, and deletes by company, Obra and
 * tipoParc.
 */
namespace Talledex.UAU.ContratosVendas.Interfaces.TiposParcelas
{
    public interface IPadraoCobranca
    {
        T[] ConsultarPadraoCobranca<T>(string tipoParcela) where T : class, IDtoPadraoCobranca;
        void DeletarPadraoCobranca(short empresa, string obra, string tipoParc);
    }
}
