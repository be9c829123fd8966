/*
 * Serves as the base for key definitions: a subclass overrides the abstract getters so that they
 * build key strings from named columns of a row, and ContruirValorChave copies those strings into
 * a new AnexosChaves. The row dictionary is kept in a private property that every column getter
 * reads. ContruirValorChave must therefore run before any getter that calls GetValorColuna. Each
 * call also replaces the row that the instance uses.
 */
using Talledex.UAU.Anexos.Services.Interfaces;
using System;
using System.Collections.Generic;
using System.Text.RegularExpressions;

namespace Talledex.UAU.Anexos.Services.Factory
{

    public abstract class BaseAnexos : IChavesAnexos
    {
        private Dictionary<string, object> Dados { get; set; }
        protected virtual string GetValorColuna(string nomePropertyOrField)
        {
            // Throws KeyNotFoundException when the column is missing and NullReferenceException
            // when its value is null, so each column name must match a key in the row exactly.
            var retorno = Dados[nomePropertyOrField];
            return retorno.ToString();
        }

        public virtual IValorChaveAnexos ContruirValorChave(Dictionary<string, object> dados)
        {
            // Assigned first because every getter read below depends on it.
            Dados = dados;

            // A new object is made on each call, so results from earlier rows keep their own
            // strings even after Dados is replaced.
            var valor = (IValorChaveAnexos)Activator.CreateInstance(typeof(AnexosChaves));
            valor.GeralChave = GeralChave;
            valor.ArquivoChave = ArquivoChave;
            valor.ArquivoConstante = ArquivoConstante;
            valor.GeralConstante = GeralConstante;
            valor.OcorreciaChave = OcorreciaChave;
            valor.OcorreciaConstante = OcorreciaConstante;
            valor.OcorreciaObra = OcorreciaObra;
            valor.SetChaveDados(Dados);

            // An empty or non-integer company value leaves Empresa at 0; for example, "12" gives
            // 12, while "12a" gives 0.
            if (!string.IsNullOrEmpty(ChaveEmpresa) && IsNumerico(ChaveEmpresa))
            {
                valor.Empresa = Convert.ToInt32(ChaveEmpresa);
            }

            return valor;
        }

        private bool IsNumerico(string strNumber)
        {
            int numero;
            return int.TryParse(strNumber, out numero);
        }

        public abstract string GeralConstante { get; }

        public abstract string GeralChave { get; }

        public abstract string ArquivoConstante { get; }

        public abstract string ArquivoChave { get; }

        public abstract string OcorreciaConstante { get; }

        public abstract string OcorreciaChave { get; }

        public abstract string OcorreciaObra { get; }
        public abstract string ChaveEmpresa { get; }

        /// <summary>
        /// Lists the row columns that a subclass's getters read.
        /// </summary>
        public abstract string[] NomesColunasDados { get; }
    }
}
