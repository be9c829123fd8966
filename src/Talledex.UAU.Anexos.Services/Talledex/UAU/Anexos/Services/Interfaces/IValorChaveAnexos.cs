/*
 * Declares the settable result of ContruirValorChave, which holds the seven key strings, the
 * company number, and accessors for the row dictionary those values came from.
 */
using System.Collections.Generic;

namespace Talledex.UAU.Anexos.Services.Interfaces
{
    public interface IValorChaveAnexos
    {
        string GeralConstante { get; set; }
        string GeralChave { get; set; }

        string ArquivoConstante { get; set; }
        string ArquivoChave { get; set; }

        string OcorreciaConstante { get; set; }
        string OcorreciaChave { get; set; }
        string OcorreciaObra { get; set; }
        /// <summary>
        /// Set only when the definition's company value parses as an integer, and 0 otherwise.
        /// </summary>
        int Empresa { get; set; }

        Dictionary<string, object> GetChaveDados();
        void SetChaveDados(Dictionary<string, object> value);
    }
}
