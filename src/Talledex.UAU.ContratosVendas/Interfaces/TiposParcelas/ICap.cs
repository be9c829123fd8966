/*
 * Declares a parameterless query returning an array of CAPInfo records.
 */
using Talledex.UAU.Repositorio;

namespace Talledex.UAU.ContratosVendas.Interfaces.TiposParcelas
{
    public interface ICap
    {
        CAPInfo[] ConsultarCap();
    }
}
