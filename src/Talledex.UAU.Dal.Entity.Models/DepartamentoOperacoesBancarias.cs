/*
 * Holds one bank entry: an id, ISPB code, short and full names, number code, COMPE participation
 * and main access as text, and an operation start date; Equals and GetHashCode use all eight
 * fields.
 */
using Talledex.UAU.Dal.Interfaces;
using Talledex.UAU.Dal.Interfaces.Entity;
using Talledex.UAU.Helpers.Estruturas;
using System;

namespace Talledex.UAU.Dal.Entity.Models
{
    /// <summary>
    /// Carries no Table, Key, DataContract or DataMember attributes, so nothing here marks which
    /// property is the key.
    /// </summary>
    public class DepartamentoOperacoesBancarias : IEquatable<IDepartamentoOperacoesBancarias>, IDepartamentoOperacoesBancarias
    {   
        public Int32 Id_dob { get; set; }

        /// <summary>
        /// CodISPB_dob and NumeroCodigo_dob are text, so leading zeros are kept and compared
        /// exactly as written.
        /// </summary>
        public String CodISPB_dob { get; set; }

        public String NomeReduzido_dob { get; set; }

        public String NumeroCodigo_dob { get; set; }

        /// <summary>
        /// ParticipaCompe_dob and AcessoPrincipal_dob are strings, so any flag values compare as
        /// exact text.
        /// </summary>
        public String ParticipaCompe_dob { get; set; }

        public String AcessoPrincipal_dob { get; set; }

        public String NomeExtenso_dob { get; set; }

        /// <summary>
        /// DataIniOperacao_dob is not nullable, so an unset instance holds DateTime's default
        /// value.
        /// </summary>
        public DateTime DataIniOperacao_dob { get; set; }
        /// <summary>
        /// All eight fields are hashed and compared by Equals, so a changed bank name or COMPE flag
        /// makes otherwise identical rows unequal.
        /// </summary>
        public override Int32 GetHashCode()
            => HashCode.Start
                   .Hash(Id_dob)
                   .Hash(CodISPB_dob)
                   .Hash(NomeReduzido_dob)
                   .Hash(NumeroCodigo_dob)
                   .Hash(ParticipaCompe_dob)
                   .Hash(AcessoPrincipal_dob)
                   .Hash(NomeExtenso_dob)
                   .Hash(DataIniOperacao_dob);

        /// <summary>
        /// Anything that is not an IDepartamentoOperacoesBancarias, including null, yields false.
        /// </summary>
        public override Boolean Equals(Object obj) => Equals(obj as IDepartamentoOperacoesBancarias);

        public Boolean Equals(IDepartamentoOperacoesBancarias other)
        {
            if (other is null) return false;

            // Compares the eight fields that GetHashCode combines.
            return Id_dob == other.Id_dob
                && CodISPB_dob == other.CodISPB_dob
                && NomeReduzido_dob == other.NomeReduzido_dob
                && NumeroCodigo_dob == other.NumeroCodigo_dob
                && ParticipaCompe_dob == other.ParticipaCompe_dob
                && AcessoPrincipal_dob == other.AcessoPrincipal_dob
                && NomeExtenso_dob == other.NomeExtenso_dob
                && DataIniOperacao_dob == other.DataIniOperacao_dob;
        }
    }
}
