/*
 * A plain record for the DistribuicaoLucroGeradaValorProcesso table, with one settable property
 * per column. Identity, both for the hash and for Equals, comes only from the key Id_dlgvp.
 */
using Talledex.UAU.Dal.Dapper.Attributes;
using Talledex.UAU.Dal.Interfaces;
using Talledex.UAU.Dal.Interfaces.Entity;
using Talledex.UAU.Helpers.Estruturas;
using System;
using System.Runtime.Serialization;

namespace Talledex.UAU.Dal.Entity.Models
{
    [Table("DistribuicaoLucroGeradaValorProcesso")]
    [DataContract]
    public class DistribuicaoLucroGeradaValorProcesso : IDistribuicaoLucroGeradaValorProcesso
    {
        #region " Properties "

        [Key]
        [DataMember(Name = "Id_dlgvp")]
        public int Id_dlgvp { get; set; }
        /// <summary>
        /// Nullable, so a row can lack this value, and it takes no part in equality.
        /// </summary>
        [DataMember(Name = "Iddlgv_dlgvp")]
        public int? Iddlgv_dlgvp { get; set; }
        [DataMember(Name = "Empresa_dlgvp")]
        public short Empresa_dlgvp { get; set; }
        [DataMember(Name = "Obra_dlgvp")]
        public string Obra_dlgvp { get; set; }
        /// <summary>
        /// Num_dlgvp and NumParc_dlgvp are plain data here, so repeated values in them do not make
        /// two instances equal.
        /// </summary>
        [DataMember(Name = "Num_dlgvp")]
        public int Num_dlgvp { get; set; }
        [DataMember(Name = "NumParc_dlgvp")]
        public int NumParc_dlgvp { get; set; }
        /// <summary>
        /// A non-nullable DateTime, so an unset instance holds DateTime.MinValue.
        /// </summary>
        [DataMember(Name = "DataPgto_dlgvp")]
        public DateTime DataPgto_dlgvp { get; set; }
        [DataMember(Name = "Valor_dlgvp")]
        public decimal Valor_dlgvp { get; set; }
        [DataMember(Name = "Banco_dlgvp")]
        public short Banco_dlgvp { get; set; }
        [DataMember(Name = "Conta_dlgvp")]
        public string Conta_dlgvp { get; set; }

        #endregion

        #region " Overrides "

        /// <summary>
        /// Only the key is hashed, so changing Id_dlgvp while the instance sits in a hash set or
        /// serves as a dictionary key leaves it filed under its old hash.
        /// </summary>
        public override int GetHashCode() => HashCode.Start.Hash(this.Id_dlgvp);
        public override bool Equals(object obj) => this.Equals(obj as IDistribuicaoLucroGeradaValorProcesso);
        /// <summary>
        /// Equality compares the key Id_dlgvp, the only hashed field.
        /// </summary>
        public bool Equals(IDistribuicaoLucroGeradaValorProcesso other) =>
            other is null ? false : this.Id_dlgvp == other.Id_dlgvp;

        #endregion
    }
}
