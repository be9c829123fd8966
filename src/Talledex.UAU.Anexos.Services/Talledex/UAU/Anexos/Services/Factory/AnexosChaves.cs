/*
 * Holds the key strings and the company number built from one data row, together with a reference
 * to that row's column dictionary, so that later code can read the keys and the source row from
 * one object.
 */
using Talledex.UAU.Anexos.Services.Interfaces;
using System.Collections.Generic;

namespace Talledex.UAU.Anexos.Services.Factory
{
    internal class AnexosChaves : IValorChaveAnexos
    {
        /// <summary>
        /// Keeps the reference passed to SetChaveDados as it is, and GetChaveDados returns null
        /// until that setter has run.
        /// </summary>
        private Dictionary<string, object> valueChaveDados;
        public string GeralConstante { get; set; }
        public string GeralChave { get; set; }
        public string ArquivoConstante { get; set; }
        public string ArquivoChave { get; set; }
        public string OcorreciaConstante { get; set; }
        public string OcorreciaChave { get; set; }
        public string OcorreciaObra { get; set; }
        /// <summary>
        /// Stays 0 unless ContruirValorChave finds a company value that parses as an integer.
        /// </summary>
        public int Empresa { get; set; }

        public void SetChaveDados(Dictionary<string, object> value)
        {
            valueChaveDados = value;
        }

        public Dictionary<string, object> GetChaveDados()
        {
            return valueChaveDados;
        }
    }
}
