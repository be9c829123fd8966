/*
 * A plain record for the DistribuicaoLucroGeradaValorDespSocio table, with one settable property
 * per column. Its equality and hash depend only on the key Id_dlgvd.
 */
using Talledex.UAU.Dal.Dapper.Attributes;
using Talledex.UAU.Dal.Interfaces;
using Talledex.UAU.Dal.Interfaces.Entity;
using Talledex.UAU.Helpers.Estruturas;
using System.Runtime.Serialization;

namespace Talledex.UAU.Dal.Entity.Models
{
    [Table("DistribuicaoLucroGeradaValorDespSocio")]
    [DataContract]
    public class DistribuicaoLucroGeradaValorDespSocio : IDistribuicaoLucroGeradaValorDespSocio
    {
        #region " Properties "

        [Key]
        [DataMember(Name = "Id_dlgvd")]
        public int Id_dlgvd { get; set; }
        /// <summary>
        /// Not nullable, so an instance whose value is never set holds 0.
        /// </summary>
        [DataMember(Name = "Iddlgv_dlgvd")]
        public int Iddlgv_dlgvd { get; set; }
        /// <summary>
        /// Both this field and CodPesSocio_dlgvd are nullable, so either may be absent, and neither
        /// affects equality.
        /// </summary>
        [DataMember(Name = "EmpresaSocio_dlgvd")]
        public short? EmpresaSocio_dlgvd { get; set; }
        [DataMember(Name = "CodPesSocio_dlgvd")]
        public int? CodPesSocio_dlgvd { get; set; }
        [DataMember(Name = "PercentualSocio_dlgvd")]
        public decimal PercentualSocio_dlgvd { get; set; }
        [DataMember(Name = "Valor_dlgvd")]
        public decimal Valor_dlgvd { get; set; }

        #endregion

        #region " Overrides "

        public override int GetHashCode() => HashCode.Start.Hash(this.Id_dlgvd);
        public override bool Equals(object obj) => this.Equals(obj as IDistribuicaoLucroGeradaValorDespSocio);
        /// <summary>
        /// Any implementation of the interface with the same Id_dlgvd is equal, even if its
        /// percentage or value differ. A null argument is never equal.
        /// </summary>
        public bool Equals(IDistribuicaoLucroGeradaValorDespSocio other) =>
            other is null ? false : this.Id_dlgvd == other.Id_dlgvd;

        #endregion
    }
}
