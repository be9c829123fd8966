using Talledex.UAU.Dal.Interfaces;
using Talledex.UAU.Dal.Interfaces.Dto;
using Talledex.UAU.Helpers.Estruturas;
using System;

namespace Talledex.UAU.Dal.Dto.Models
{
    /// <summary>
    /// Instalment tied to a renegotiated boleto. Two instances are equal when every property
    /// matches, and every property feeds the hash.
    /// </summary>
    public class ParcelasBoletoRenegociacaoParcelas : IEquatable<IParcelasBoletoRenegociacaoParcelas>, IParcelasBoletoRenegociacaoParcelas
    {
        public short Empresa { get; set; }
        public string Obra { get; set; }
        public int NumVend { get; set; }
        public int NumVhist { get; set; }
        public int NumParcGer { get; set; }
        public int NumParc { get; set; }
        public string Tipo { get; set; }
        public int SeuNum { get; set; }
        public int Banco { get; set; }
        public int ClienteVen { get; set; }
        public int NumBol { get; set; }

        /// <summary>
        /// A non-matching type or null becomes null through 'as', so the call returns false.
        /// </summary>
        public override bool Equals(object obj)
        {
            return Equals(obj as IParcelasBoletoRenegociacaoParcelas);
        }

        public bool Equals(IParcelasBoletoRenegociacaoParcelas other)
        {
            if (other == null)
            {
                return false;
            }
            return Empresa == other.Empresa
                && Obra == other.Obra
                && NumVend == other.NumVend
                && NumVhist == other.NumVhist
                && NumParcGer == other.NumParcGer
                && NumParc == other.NumParc
                && Tipo == other.Tipo
                && SeuNum == other.SeuNum
                && Banco == other.Banco
                && ClienteVen == other.ClienteVen
                && NumBol == other.NumBol;
        }
        /// <summary>
        /// The hash visits the fields in a different order from their declarations. Keep the list
        /// complete: a property left out here has no effect on the hash.
        /// </summary>
        public override int GetHashCode()
        {
            return HashCode.Start
                        .Hash(Banco)
                        .Hash(ClienteVen)
                        .Hash(Empresa)
                        .Hash(NumBol)
                        .Hash(NumParc)
                        .Hash(NumParcGer)
                        .Hash(NumVend)
                        .Hash(NumVhist)
                        .Hash(Obra)
                        .Hash(SeuNum)
                        .Hash(Tipo);
        }
    }
}
