/*
 * Declares a parameterless query returning an array of CategoriasDeMovFinInfo records.
 */
using Talledex.UAU.Repositorio;

namespace Talledex.UAU.ContratosVendas.Interfaces.TiposParcelas
{
    public interface ICatMovFin
    {
        CategoriasDeMovFinInfo[] ConsultarCatMovFin();
    }
}
