/*
 * A plain record for the DistribuicaoLucroGeradaValorTransfBco table, holding a group of Deb
 * columns and a group of Cred columns plus a document number, a date and a value. Identity rests
 * only on the key Id_dlgvt, which the hash and both Equals overloads read.
 */
using Talledex.UAU.Dal.Dapper.Attributes;
using Talledex.UAU.Dal.Interfaces;
using Talledex.UAU.Dal.Interfaces.Entity;
using Talledex.UAU.Helpers.Estruturas;
using System;
using System.Runtime.Serialization;

namespace Talledex.UAU.Dal.Entity.Models
{
    [Table("DistribuicaoLucroGeradaValorTransfBco")]
    [DataContract]
    public class DistribuicaoLucroGeradaValorTransfBco : IDistribuicaoLucroGeradaValorTransfBco
    {
        #region " Properties "

        [Key]
        [DataMember(Name = "Id_dlgvt")]
        public int Id_dlgvt { get; set; }
        [DataMember(Name = "Iddlgv_dlgvt")]
        public int? Iddlgv_dlgvt { get; set; }
        /// <summary>
        /// The company and bank codes here are int, not short as in the other distribution records
        /// shown, so wider values fit.
        /// </summary>
        [DataMember(Name = "Empresa_dlgvt")]
        public int Empresa_dlgvt { get; set; }
        [DataMember(Name = "ContaDeb_dlgvt")]
        public string ContaDeb_dlgvt { get; set; }
        [DataMember(Name = "BcoDeb_dlgvt")]
        public int BcoDeb_dlgvt { get; set; }
        [DataMember(Name = "ObraDeb_dlgvt")]
        public string ObraDeb_dlgvt { get; set; }
        /// <summary>
        /// Only the Cred company is nullable, so the Deb company always holds a number, 0 when
        /// unset.
        /// </summary>
        [DataMember(Name = "EmpresaCred_dlgvt")]
        public int? EmpresaCred_dlgvt { get; set; }
        [DataMember(Name = "BcoCred_dlgvt")]
        public int BcoCred_dlgvt { get; set; }
        [DataMember(Name = "ContaCred_dlgvt")]
        public string ContaCred_dlgvt { get; set; }
        [DataMember(Name = "ObraCred_dlgvt")]
        public string ObraCred_dlgvt { get; set; }
        [DataMember(Name = "NumDoc_dlgvt")]
        public int NumDoc_dlgvt { get; set; }
        [DataMember(Name = "Data_dlgvt")]
        public DateTime Data_dlgvt { get; set; }
        [DataMember(Name = "Valor_dlgvt")]
        public decimal Valor_dlgvt { get; set; }

        #endregion

        #region " Overrides "

        public override int GetHashCode() => HashCode.Start.Hash(this.Id_dlgvt);
        public override bool Equals(object obj) => this.Equals(obj as IDistribuicaoLucroGeradaValorTransfBco);
        /// <summary>
        /// Two transfers with the same key are equal whatever their accounts or value, and a null
        /// argument gives false.
        /// </summary>
        public bool Equals(IDistribuicaoLucroGeradaValorTransfBco other) =>
            other is null ? false : this.Id_dlgvt == other.Id_dlgvt;

        #endregion
    }
}
