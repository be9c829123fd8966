/*
 * A plain record for the DistribuicaoLucroGeradaValorRecebePgtoDiv table, with one settable
 * property per column. Equality and the hash use the key Id_dlgvr alone, so the many number and
 * type columns are carried as data only.
 */
using Talledex.UAU.Dal.Dapper.Attributes;
using Talledex.UAU.Dal.Interfaces;
using Talledex.UAU.Dal.Interfaces.Entity;
using Talledex.UAU.Helpers.Estruturas;
using System;
using System.Runtime.Serialization;

namespace Talledex.UAU.Dal.Entity.Models
{
    [Table("DistribuicaoLucroGeradaValorRecebePgtoDiv")]
    [DataContract]
    public class DistribuicaoLucroGeradaValorRecebePgtoDiv : IDistribuicaoLucroGeradaValorRecebePgtoDiv
    {
        #region " Properties "

        [Key]
        [DataMember(Name = "Id_dlgvr")]
        public int Id_dlgvr { get; set; }
        /// <summary>
        /// Nullable, so a row can lack this value, and it plays no part in equality.
        /// </summary>
        [DataMember(Name = "Iddlgv_dlgvr")]
        public int? Iddlgv_dlgvr { get; set; }
        [DataMember(Name = "Empresa_dlgvr")]
        public short Empresa_dlgvr { get; set; }
        [DataMember(Name = "Obra_dlgvr")]
        public string Obra_dlgvr { get; set; }
        [DataMember(Name = "NumVend_dlgvr")]
        public int NumVend_dlgvr { get; set; }
        /// <summary>
        /// NumParc_dlgvr and NumParcGer_dlgvr are separate ints, and this class does not check
        /// either against the other.
        /// </summary>
        [DataMember(Name = "NumParc_dlgvr")]
        public int NumParc_dlgvr { get; set; }
        [DataMember(Name = "NumParcGer_dlgvr")]
        public int NumParcGer_dlgvr { get; set; }
        /// <summary>
        /// Tipo_dlgvr and TipoRpg_dlgvr accept any string, including null, because this class
        /// applies no length or value check.
        /// </summary>
        [DataMember(Name = "Tipo_dlgvr")]
        public string Tipo_dlgvr { get; set; }
        [DataMember(Name = "NumReceb_dlgvr")]
        public int NumReceb_dlgvr { get; set; }
        [DataMember(Name = "TipoRpg_dlgvr")]
        public string TipoRpg_dlgvr { get; set; }
        [DataMember(Name = "NumCont_dlgvr")]
        public int NumCont_dlgvr { get; set; }
        [DataMember(Name = "DataReceita_dlgvr")]
        public DateTime DataReceita_dlgvr { get; set; }
        /// <summary>
        /// Any decimal is accepted, because this class applies no range or scale to it.
        /// </summary>
        [DataMember(Name = "PercentValor_dlgvr")]
        public decimal PercentValor_dlgvr { get; set; }
        [DataMember(Name = "Banco_dlgvr")]
        public short Banco_dlgvr { get; set; }
        [DataMember(Name = "Conta_dlgvr")]
        public string Conta_dlgvr { get; set; }

        #endregion

        #region " Overrides "

        public override int GetHashCode() => HashCode.Start.Hash(this.Id_dlgvr);
        /// <summary>
        /// The as cast makes a null or non-implementing argument null, which the typed Equals turns
        /// into false.
        /// </summary>
        public override bool Equals(object obj) => this.Equals(obj as IDistribuicaoLucroGeradaValorRecebePgtoDiv);
        /// <summary>
        /// Equality compares the key Id_dlgvr, the only hashed field.
        /// </summary>
        public bool Equals(IDistribuicaoLucroGeradaValorRecebePgtoDiv other) =>
            other is null ? false : this.Id_dlgvr == other.Id_dlgvr;

        #endregion
    }
}
