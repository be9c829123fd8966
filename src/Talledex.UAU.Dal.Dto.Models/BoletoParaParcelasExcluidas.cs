/*
 * Holds six key fields and gives the type value equality, so instances compare and hash by content
 * rather than by reference.
 */
using Talledex.UAU.Dal.Interfaces.Dto;
using Talledex.UAU.Helpers.Estruturas;

namespace Talledex.UAU.Dal.Dto.Models
{
    public class BoletoParaParcelasExcluidas : IBoletoParaParcelasExcluidas
    {
        public short Empresa { get; set; }

        public string Obra { get; set; }

        public long SeuNum { get; set; }

        public int Banco { get; set; }
        
        public int ClienteVen { get; set; }

        public int NumBol { get; set; }


        #region IEquatable

        /// <summary>
        /// Routes through the interface overload, so any IBoletoParaParcelasExcluidas
        /// implementation with matching fields compares equal, not only this class; a null or
        /// unrelated object ends as null there and returns false.
        /// </summary>
        public override bool Equals(object obj)
        {
            return Equals(obj as IBoletoParaParcelasExcluidas);
        }

        /// <summary>
        /// Equal when all six fields match. A null other, or a non-matching type from the object
        /// overload, is never equal.
        /// </summary>
        public bool Equals(IBoletoParaParcelasExcluidas other)
        {
            if (other == null)
                return false;

            return Empresa == other.Empresa
                && string.Equals(Obra, other.Obra)
                && SeuNum == other.SeuNum
                && Banco == other.Banco
                && ClienteVen == other.ClienteVen
                && NumBol == other.NumBol;
        }

        /// <summary>
        /// Hashes the same six fields that Equals compares, so two equal instances produce the same
        /// hash; the call order differs from Equals but still covers every field.
        /// </summary>
        public override int GetHashCode() 
        {
            return HashCode.Start.Hash(Banco)
                  .Hash(ClienteVen)
                  .Hash(Empresa)
                  .Hash(NumBol)
                  .Hash(Obra)
                  .Hash(SeuNum);
        }


        #endregion
    }
}
