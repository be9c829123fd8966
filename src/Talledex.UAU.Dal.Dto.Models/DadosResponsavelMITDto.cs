/*
 * Carries eight _pes, _tel and _doc properties, the same as in DadosContribuinteMITDto but without
 * the _emp and _cspc fields, and compares them by value through
 * IEquatable<IDadosResponsavelMITDto>.
 */
using Talledex.UAU.Dal.Interfaces.Dto;
using System;

namespace Talledex.UAU.Dal.Dto.Models
{
    public class DadosResponsavelMITDto : IEquatable<IDadosResponsavelMITDto>, IDadosResponsavelMITDto
    {
        #region PROPRIEDADES
        public int Cod_pes { get; set; }
        public string Cpf_pes { get; set; }
        public string Nome_pes { get; set; }
        public string Email_pes { get; set; }
        public string Ddd_tel { get; set; }
        public string Fone_tel { get; set; }
        public string Registro_doc { get; set; }
        public string Uf_doc { get; set; }
        #endregion

        #region MÉTODOS
        /// <summary>
        /// A null other returns false. Otherwise all eight comparisons run, since &amp; does not
        /// short-circuit, and all must hold, with two null strings counting as equal.
        /// </summary>
        public bool Equals(IDadosResponsavelMITDto other)
        {
            return other != null && (
            Cod_pes == other.Cod_pes &
            Cpf_pes == other.Cpf_pes &
            Nome_pes == other.Nome_pes &
            Email_pes == other.Email_pes &
            Ddd_tel == other.Ddd_tel &
            Fone_tel == other.Fone_tel &
            Registro_doc == other.Registro_doc &
            Uf_doc == other.Uf_doc);
        }

        /// <summary>
        /// Uses XOR with null strings adding 0, so objects that Equals accepts hash alike. Equal
        /// values in two fields cancel: Ddd_tel and Fone_tel both "11" together add nothing.
        /// </summary>
        public override int GetHashCode()
        {
            return
            Cod_pes.GetHashCode() ^
            (Cpf_pes?.GetHashCode() ?? 0) ^
            (Nome_pes?.GetHashCode() ?? 0) ^
            (Email_pes?.GetHashCode() ?? 0) ^
            (Ddd_tel?.GetHashCode() ?? 0) ^
            (Fone_tel?.GetHashCode() ?? 0) ^
            (Registro_doc?.GetHashCode() ?? 0) ^
            (Uf_doc?.GetHashCode() ?? 0);
        }
        #endregion
    }
}
