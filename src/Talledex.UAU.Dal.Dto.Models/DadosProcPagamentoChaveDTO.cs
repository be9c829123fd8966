using System;
using Talledex.UAU.Dal.Interfaces;
using Talledex.UAU.Dal.Interfaces.Dto;
using Talledex.UAU.Helpers.Estruturas;

namespace Talledex.UAU.Dal.Dto.Models
{
    /// <summary>
    /// Key of a payment process: company, project and process number. Equality covers exactly these
    /// three fields.
    /// </summary>
    public class DadosProcPagamentoChaveDTO : IDadosProcPagamentoChaveDTO
    {
        #region Implementation of IDadosProcPagamentoChave

        public int Empresa_dproc { get; set; }
        public string Obra_dproc { get; set; }
        public int NumProc_dproc { get; set; }

        #endregion

        #region  Implementation of Profile IDataBase

        public override bool Equals(object obj)
        {
            return Equals(obj as IDadosProcPagamentoChaveDTO);
        }

        /// <summary>
        /// Two keys match when company, project and process number are all equal.
        /// </summary>
        public bool Equals(IDadosProcPagamentoChaveDTO other)
        {
            if (other is null)
                return false;
            return Empresa_dproc == other.Empresa_dproc
                && Obra_dproc == other.Obra_dproc
                && NumProc_dproc == other.NumProc_dproc;
        }

        /// <summary>
        /// Hashes company, project and process number in that order. Any field added to the key
        /// must also be added here and in Equals.
        /// </summary>
        public override int GetHashCode()
        {
            return HashCode.Start
                .Hash(Empresa_dproc)
                .Hash(Obra_dproc)
                .Hash(NumProc_dproc)
                .GetHashCode();
        }

        /// <summary>
        /// Explicit IDataBase implementation returning the runtime type.
        /// </summary>
        Type IDataBase.GetType() => GetType();

        #endregion
    }
}
