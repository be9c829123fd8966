/*
 * Returns an array of caller-chosen T, a class implementing IDtoMeiosRecebimento.
 */
namespace Talledex.UAU.ContratosVendas.Interfaces.TiposParcelas
{
    public interface IMeiosRecebimento
    {
        T[] ConsultarMeiosRecebimento<T>() where T : class, IDtoMeiosRecebimento;
    }
}
