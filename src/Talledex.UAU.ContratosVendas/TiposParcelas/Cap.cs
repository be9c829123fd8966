/*
 * Implements ICap by creating a new CapRepository on each call and returning its Consultar result,
 * a CAPInfo array, unchanged.
 */
using Talledex.UAU.ContratosVendas.Interfaces.TiposParcelas;
using Talledex.UAU.ContratosVendas.Repositorios;
using Talledex.UAU.Repositorio;

namespace Talledex.UAU.ContratosVendas.TiposParcelas
{
    class Cap : ICap
    {
        public CAPInfo[] ConsultarCap()
        {
            CapRepository repositorio = new CapRepository();
            return repositorio.Consultar();
        }
    }
}
