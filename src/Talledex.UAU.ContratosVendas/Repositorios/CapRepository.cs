/*
 * Loads all CAP rows through the CAP repository object and returns them as a CAPInfo array,
 * calling LoadAll first so that GetToList works on the loaded data.
 */
#region usings
using Talledex.UAU.Dal.Contracts.CompartilharConexao;
using Talledex.UAU.Repositorio;
using Talledex.UAU.UtilUAU;
using System.Linq;
#endregion usings

namespace Talledex.UAU.ContratosVendas.Repositorios
{
    internal class CapRepository
    {
        public UAU.Repositorio.CAPInfo[] Consultar()
        {
            var lCAP = new UAU.Repositorio.CAP();
            lCAP.LoadAll();
            CAPInfo[] aCap = { };
            aCap = lCAP.GetToList<CAPInfo>().ToArray();
            return aCap;
        }
    }
}
