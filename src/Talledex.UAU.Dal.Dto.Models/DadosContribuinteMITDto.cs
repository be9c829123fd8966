/*
 * Carries thirteen settable properties in the _emp, _pes, _tel, _doc and _cspc groups and compares
 * them by value against any IDadosContribuinteMITDto. Equals requires all thirteen to match, and
 * GetHashCode XORs the hash of each of those same properties, so two objects that Equals accepts
 * get the same hash.
 */
using Talledex.UAU.Dal.Interfaces.Dto;
using System;

namespace Talledex.UAU.Dal.Dto.Models
{
    public class DadosContribuinteMITDto : IEquatable<IDadosContribuinteMITDto>, IDadosContribuinteMITDto
    {
        #region PROPRIEDADES
        public short Codigo_emp { get; set; }
        public string CGC_emp { get; set; }
        public int Cod_pes { get; set; }
        public string Cpf_pes { get; set; }
        public string Nome_pes { get; set; }
        public string Email_pes { get; set; }
        public string Ddd_tel { get; set; }
        public string Fone_tel { get; set; }
        public string Registro_doc { get; set; }
        public string Uf_doc { get; set; }
        public int Num_cspc { get; set; }
        public string Descricao_cspc { get; set; }
        public byte Tributacao_cspc { get; set; }
        #endregion

        #region MÉTODOS
        /// <summary>
        /// The &amp; operator does not short-circuit, so every comparison runs, but the result is
        /// the same as with &amp;&amp;. Strings compare by value with ==, and two nulls count as
        /// equal.
        /// </summary>
        public bool Equals(IDadosContribuinteMITDto other)
        {
            // A null other returns false before any property is read.
            return other != null && (
            Codigo_emp == other.Codigo_emp &
            CGC_emp == other.CGC_emp &
            Cod_pes == other.Cod_pes &
            Cpf_pes == other.Cpf_pes &
            Nome_pes == other.Nome_pes &
            Email_pes == other.Email_pes &
            Ddd_tel == other.Ddd_tel &
            Fone_tel == other.Fone_tel &
            Registro_doc == other.Registro_doc &
            Uf_doc == other.Uf_doc &
            Num_cspc == other.Num_cspc &
            Descricao_cspc == other.Descricao_cspc &
            Tributacao_cspc == other.Tributacao_cspc
            );
        }

        /// <summary>
        /// XOR ignores order and a null string adds 0. Equal values in two string fields cancel
        /// out: Ddd_tel and Fone_tel both "11" together add nothing to the hash.
        /// </summary>
        public override int GetHashCode()
        {
            return
            Codigo_emp.GetHashCode() ^
            (CGC_emp == null ? 0 : CGC_emp.GetHashCode()) ^
            Cod_pes.GetHashCode() ^
            (Cpf_pes == null ? 0 : Cpf_pes.GetHashCode()) ^
            (Nome_pes == null ? 0 : Nome_pes.GetHashCode()) ^
            (Email_pes == null ? 0 : Email_pes.GetHashCode()) ^
            (Ddd_tel == null ? 0 : Ddd_tel.GetHashCode()) ^
            (Fone_tel == null ? 0 : Fone_tel.GetHashCode()) ^
            (Registro_doc == null ? 0 : Registro_doc.GetHashCode()) ^
            (Uf_doc == null ? 0 : Uf_doc.GetHashCode()) ^
            Num_cspc.GetHashCode() ^
            (Descricao_cspc == null ? 0 : Descricao_cspc.GetHashCode()) ^
            Tributacao_cspc.GetHashCode()
            ;
        }
        #endregion
    }
}
