/*
 * Implements ICatMovFin by creating a new CatMovFinRepository per call and returning its Consultar
 * array of CategoriasDeMovFinInfo unchanged.
 */
using Talledex.UAU.ContratosVendas.Interfaces.TiposParcelas;
using Talledex.UAU.ContratosVendas.Repositorios;
using Talledex.UAU.Repositorio;

namespace Talledex.UAU.ContratosVendas.TiposParcelas
{
    class CatMovFin : ICatMovFin
    {
        public CategoriasDeMovFinInfo[] ConsultarCatMovFin()
        {
            CatMovFinRepository repositorio = new CatMovFinRepository();
            return repositorio.Consultar();
        }
    }
}
