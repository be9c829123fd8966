/*
 * Holds a Type together with a separate full-name string; the constructor sets both and they stay
 * writable afterwards.
 */
using System;

namespace Talledex.UAU.Dal.Core
{
    internal class DefinedType
    {
        #region Construtor

        public DefinedType(Type pTipo, string pNomeCompleto)
        {
            this.Tipo = pTipo;
            this.NomeCompleto = pNomeCompleto;
        }

        #endregion

        #region Propriedades

        public Type Tipo { get; set; }
        public string NomeCompleto { get; set; }

        #endregion
    }
}
