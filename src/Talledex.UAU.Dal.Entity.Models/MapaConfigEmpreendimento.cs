/*
 * Holds one MapaConfigEmpreendimento row as plain settable properties and gives it value equality.
 * Equals(object) casts to IMapaConfigEmpreendimento and passes the result to the typed Equals,
 * which compares all 22 properties. GetHashCode feeds the same 22 properties through the
 * HashCode.Start chain, so the two stay consistent only while their lists match. Every property is
 * mutable and hashed, so an instance changed while it is in a HashSet or used as a Dictionary key
 * can no longer be found there.
 */
using Talledex.UAU.Dal.Dapper.Attributes;
using Talledex.UAU.Dal.Interfaces.Entity;
using Talledex.UAU.Helpers.Estruturas;
using System;
using System.Runtime.Serialization;

namespace Talledex.UAU.Dal.Entity.Models
{
    [Table("MapaConfigEmpreendimento")]
    [DataContract]
    public class MapaConfigEmpreendimento : IEquatable<IMapaConfigEmpreendimento>,
                                            IMapaConfigEmpreendimento
    {   
        /// <summary>
        /// Num_mce is the only member marked [Key], yet Equals compares every other column as well,
        /// so two objects for the same row are unequal if any column differs.
        /// </summary>
        [Key]
		public long Num_mce { get; set; }

		public string CnsCartorio_mce { get; set; }

		public string NumMatriculaImob_mce { get; set; }

		public int CodUso_mce { get; set; }

		public int TipoImplantacao_mce { get; set; }

		public int RegistroIncorporacao_mce { get; set; }

		public string Averbacao_mce { get; set; }

		public string AverbacaoRegistro_mce { get; set; }

		/// <summary>
		/// DataRegistro_mce and DataConstPatAfetacao_mce are nullable, so in Equals two nulls
		/// match, while a null against any date does not.
		/// </summary>
		public DateTime? DataRegistro_mce { get; set; }

		public string UrlLocalizacao_mce { get; set; }

		public string UrlSiteEmpreendimento_mce { get; set; }

		public string DescEmpreendimento_mce { get; set; }

		public int PatrimonioAfetacao_mce { get; set; }

		public DateTime? DataConstPatAfetacao_mce { get; set; }

		public int EmpresaPcb_mce { get; set; }

		public int NumPcb_mce { get; set; }

		public string Username_mce { get; set; }

		/// <summary>
		/// Password_mce is compared and hashed like any other string, so a changed password alone
		/// makes two otherwise identical records unequal.
		/// </summary>
		public string Password_mce { get; set; }

		public int Ambiente_mce { get; set; }

		public int NumMapa_mce { get; set; }

		public int TotalQuadraTorre_mce { get; set; }

		public string DomicilioDifJustificativa_mce { get; set; }

        public override bool Equals(object obj)
        {
            // The as cast gives null when obj is null or does not implement
            // IMapaConfigEmpreendimento, and the typed Equals then returns false. Any other class
            // that implements the interface is compared by its properties, not only this class.
            return Equals(obj as IMapaConfigEmpreendimento);
        }

        /// <summary>
        /// Equality compares every field hashed in GetHashCode. Any field added to this class must
        /// be added to both, or two records that differ in it will compare equal.
        /// </summary>
        public bool Equals(IMapaConfigEmpreendimento other)
        {
            if (other is null)
                return false;

            // String members use ==, which is ordinal and case-sensitive, and a null matches only
            // another null. For example, a CnsCartorio_mce of "abc" against "ABC" makes the
            // records unequal.
            return Ambiente_mce == other.Ambiente_mce
                && Averbacao_mce == other.Averbacao_mce
                && AverbacaoRegistro_mce == other.AverbacaoRegistro_mce
                && CnsCartorio_mce == other.CnsCartorio_mce
                && CodUso_mce == other.CodUso_mce
                && DataConstPatAfetacao_mce == other.DataConstPatAfetacao_mce
                && DataRegistro_mce == other.DataRegistro_mce
                && DescEmpreendimento_mce == other.DescEmpreendimento_mce
                && DomicilioDifJustificativa_mce == other.DomicilioDifJustificativa_mce
                && EmpresaPcb_mce == other.EmpresaPcb_mce
                && NumMatriculaImob_mce == other.NumMatriculaImob_mce
                && NumMapa_mce == other.NumMapa_mce
                && NumPcb_mce == other.NumPcb_mce
                && Num_mce == other.Num_mce
                && Password_mce == other.Password_mce
                && PatrimonioAfetacao_mce == other.PatrimonioAfetacao_mce
                && RegistroIncorporacao_mce == other.RegistroIncorporacao_mce
                && TipoImplantacao_mce == other.TipoImplantacao_mce
                && TotalQuadraTorre_mce == other.TotalQuadraTorre_mce
                && UrlLocalizacao_mce == other.UrlLocalizacao_mce
                && UrlSiteEmpreendimento_mce == other.UrlSiteEmpreendimento_mce
                && Username_mce == other.Username_mce;
        }

        public override int GetHashCode()
        {
            // The fields are listed in alphabetical order, not declaration order. Any other
            // implementation of the interface must follow this exact order for equal records to
            // hash alike.
            return HashCode.Start
                .Hash(Ambiente_mce)
                .Hash(Averbacao_mce)
                .Hash(AverbacaoRegistro_mce)
                .Hash(CnsCartorio_mce)
                .Hash(CodUso_mce)
                .Hash(DataConstPatAfetacao_mce)
                .Hash(DataRegistro_mce)
                .Hash(DescEmpreendimento_mce)
                .Hash(DomicilioDifJustificativa_mce)
                .Hash(EmpresaPcb_mce)
                .Hash(NumMatriculaImob_mce)
                .Hash(NumMapa_mce)
                .Hash(NumPcb_mce)
                .Hash(Num_mce)
                .Hash(Password_mce)
                .Hash(PatrimonioAfetacao_mce)
                .Hash(RegistroIncorporacao_mce)
                .Hash(TipoImplantacao_mce)
                .Hash(TotalQuadraTorre_mce)
                .Hash(UrlLocalizacao_mce)
                .Hash(UrlSiteEmpreendimento_mce)
                .Hash(Username_mce);   
        }
    }
}
