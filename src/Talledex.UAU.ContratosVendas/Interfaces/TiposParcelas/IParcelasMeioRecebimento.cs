/*
 * Queries rows for a tipoParcela into caller-typed arrays; deletion takes only an int filtro.
 */
namespace Talledex.UAU.ContratosVendas.Interfaces.TiposParcelas
{
    public interface IParcelasMeioRecebimento
    {
        T[] ConsultarParcelasMeioRecebimento<T>(string tipoParcela) where T : class, IDtoParcelasMeioRecebimento;
        void DeletarParcelasMeioRecebimento(int filtro);
    }
}
