/*
 * A plain record for the DistribuicaoLucroGeradaValorControleFin table, with one settable property
 * per column. Each DataMember name equals its property name, so the serialized names match the
 * property names. Equality and hashing look only at the key Id_dlgvc, so two records that differ
 * in every other column still count as the same.
 */
using Talledex.UAU.Dal.Dapper.Attributes;
using Talledex.UAU.Dal.Interfaces;
using Talledex.UAU.Dal.Interfaces.Entity;
using Talledex.UAU.Helpers.Estruturas;
using System;
using System.Runtime.Serialization;

namespace Talledex.UAU.Dal.Entity.Models
{
    [Table("DistribuicaoLucroGeradaValorControleFin")]
    [DataContract]
    public class DistribuicaoLucroGeradaValorControleFin : IDistribuicaoLucroGeradaValorControleFin
    {
        #region " Properties "

        [Key]
        [DataMember(Name = "Id_dlgvc")]
        public int Id_dlgvc { get; set; }
        /// <summary>
        /// Nullable, so a row can lack this value, and it plays no part in equality.
        /// </summary>
        [DataMember(Name = "Iddlgv_dlgvc")]
        public int? Iddlgv_dlgvc { get; set; }
        [DataMember(Name = "Empresa_dlgvc")]
        public short Empresa_dlgvc { get; set; }
        [DataMember(Name = "Banco_dlgvc")]
        public short Banco_dlgvc { get; set; }
        [DataMember(Name = "Conta_dlgvc")]
        public string Conta_dlgvc { get; set; }
        [DataMember(Name = "NumEs_dlgvc")]
        public int NumEs_dlgvc { get; set; }
        [DataMember(Name = "EntSai_dlgvc")]
        public byte EntSai_dlgvc { get; set; }
        [DataMember(Name = "Obra_dlgvc")]
        public string Obra_dlgvc { get; set; }
        [DataMember(Name = "DataEs_dlgvc")]
        public DateTime DataEs_dlgvc { get; set; }
        [DataMember(Name = "Valor_dlgvc")]
        public decimal Valor_dlgvc { get; set; }

        #endregion

        #region " Overrides "

        public override int GetHashCode() => HashCode.Start.Hash(this.Id_dlgvc);
        /// <summary>
        /// The as cast turns any object that does not implement the interface into null, and the
        /// typed Equals answers null with false.
        /// </summary>
        public override bool Equals(object obj) => this.Equals(obj as IDistribuicaoLucroGeradaValorControleFin);
        /// <summary>
        /// Equality compares the key Id_dlgvc, the only hashed field.
        /// </summary>
        public bool Equals(IDistribuicaoLucroGeradaValorControleFin other) =>
            other is null ? false : this.Id_dlgvc == other.Id_dlgvc;

        #endregion
    }
}
