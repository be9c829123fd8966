/*
 * Reads all CategoriasDeMovFin rows through its repository object and returns them as a
 * CategoriasDeMovFinInfo array.
 */
#region usings
using Talledex.UAU.Dal.Contracts.CompartilharConexao;
using Talledex.UAU.Repositorio;
using Talledex.UAU.UtilUAU;
using System.Linq;
#endregion usings

namespace Talledex.UAU.ContratosVendas.Repositorios
{
    internal class CatMovFinRepository
    {
        public UAU.Repositorio.CategoriasDeMovFinInfo[] Consultar()
        {
            var lCategoriasMovFin = new UAU.Repositorio.CategoriasDeMovFin();
            // LoadAll is called before GetToList, so the list is built from the rows just loaded;
            // skipping it would convert an object that holds no query result.
            lCategoriasMovFin.LoadAll();
            CategoriasDeMovFinInfo[] aCategoriasMovFin = { };
            aCategoriasMovFin = lCategoriasMovFin.GetToList<CategoriasDeMovFinInfo>().ToArray();
            return aCategoriasMovFin;
        }
    }
}
