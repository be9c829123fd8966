/*
 * A plain record for the DistribuicaoLucroGeradaValorDistrato table, with one settable property
 * per column. Its identity rests only on the key Id_dlgvd, and the hash and both Equals overloads
 * read nothing else.
 */
using Talledex.UAU.Dal.Dapper.Attributes;
using Talledex.UAU.Dal.Interfaces;
using Talledex.UAU.Dal.Interfaces.Entity;
using Talledex.UAU.Helpers.Estruturas;
using System;
using System.Runtime.Serialization;

namespace Talledex.UAU.Dal.Entity.Models
{
    [Table("DistribuicaoLucroGeradaValorDistrato")]
    [DataContract]
    public class DistribuicaoLucroGeradaValorDistrato : IDistribuicaoLucroGeradaValorDistrato
    {
        #region " Properties "

        [Key]
        [DataMember(Name = "Id_dlgvd")]
        public int Id_dlgvd { get; set; }
        /// <summary>
        /// Nullable, like Empresa_dlgvd below, so either may be absent, and neither affects
        /// equality.
        /// </summary>
        [DataMember(Name = "Iddlgv_dlgvd")]
        public int? Iddlgv_dlgvd { get; set; }
        [DataMember(Name = "Empresa_dlgvd")]
        public short? Empresa_dlgvd { get; set; }
        [DataMember(Name = "Obra_dlgvd")]
        public string Obra_dlgvd { get; set; }
        /// <summary>
        /// The three int numbers here are not part of the key, so two rows with the same numbers
        /// but different Id_dlgvd compare unequal.
        /// </summary>
        [DataMember(Name = "NumVend_dlgvd")]
        public int NumVend_dlgvd { get; set; }
        [DataMember(Name = "NumVhist_dlgvd")]
        public int NumVhist_dlgvd { get; set; }
        [DataMember(Name = "Num_dlgvd")]
        public int Num_dlgvd { get; set; }
        /// <summary>
        /// A non-nullable DateTime, so an instance that never sets it holds DateTime.MinValue.
        /// </summary>
        [DataMember(Name = "DataDistrato_dlgvd")]
        public DateTime DataDistrato_dlgvd { get; set; }
        [DataMember(Name = "ValTotDistrato_dlgvd")]
        public decimal ValTotDistrato_dlgvd { get; set; }
        [DataMember(Name = "Banco_dlgvd")]
        public short Banco_dlgvd { get; set; }
        [DataMember(Name = "Conta_dlgvd")]
        public string Conta_dlgvd { get; set; }

        #endregion

        #region " Overrides "

        public override int GetHashCode() => HashCode.Start.Hash(this.Id_dlgvd);
        /// <summary>
        /// A null argument, or one that does not implement the interface, becomes null through the
        /// as cast and yields false.
        /// </summary>
        public override bool Equals(object obj) => this.Equals(obj as IDistribuicaoLucroGeradaValorDistrato);
        /// <summary>
        /// Equality compares the key Id_dlgvd, the same field the hash uses.
        /// </summary>
        public bool Equals(IDistribuicaoLucroGeradaValorDistrato other) =>
            other is null ? false : this.Id_dlgvd == other.Id_dlgvd;

        #endregion
    }
}
