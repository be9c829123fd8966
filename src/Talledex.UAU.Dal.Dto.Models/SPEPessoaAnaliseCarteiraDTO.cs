/*
 * Holds one company-and-person row: a company number, the company's CGC and name, the person's cpf
 * and name, a description and the _epr fields. Every field except Empresa_epr is a string.
 * Equals(object) casts to the interface and hands off to the typed Equals. GetHashCode combines
 * the fields that typed Equals compares, in the same order, so equal rows share a hash.
 */
using Talledex.UAU.Dal.Interfaces;
using Talledex.UAU.Dal.Interfaces.Dto;
using Talledex.UAU.Helpers.Estruturas;
using System;

namespace Talledex.UAU.Dal.Dto.Models
{
    /// <summary>
    /// Company signer and person data for portfolio analysis. Equality depends on all twelve
    /// fields.
    /// </summary>
    public class SPEPessoaAnaliseCarteiraDTO : IEquatable<ISPEPessoaAnaliseCarteiraDTO>, ISPEPessoaAnaliseCarteiraDTO
    {
        //vd_contr_digital_autentica_param_epr
        public int Empresa_epr { get; set; }
        /// <summary>
        /// Empresa_epr is compared as a number, while CGC_emp and the other fields are compared as
        /// exact text.
        /// </summary>
        public string CGC_emp { get; set; }
        public string Desc_emp { get; set; }
        /// <summary>
        /// Formatting differences in the cpf, such as dots or dashes, make two otherwise identical
        /// rows unequal.
        /// </summary>
        public string cpf_pes { get; set; }
        public string nome_pes { get; set; }
        public string Descr_cad { get; set; }
        public string CodQualifAssinante_epr { get; set; }
        /// <summary>
        /// The _epr fields are strings, so a null in one row and an empty string in the other make
        /// the rows unequal.
        /// </summary>
        public string RespPrincipal_epr { get; set; }
        public string EncarregadoLgpd_epr { get; set; }
        public string RespContatoESocial_epr { get; set; }
        public string SignatarioSped_epr { get; set; }
        public string RespInformacoesESocial_epr { get; set; }

        /// <summary>
        /// Only the interface is checked, so a different implementing class can still compare
        /// equal.
        /// </summary>
        public override bool Equals(object obj)
        {
            return this.Equals(obj as ISPEPessoaAnaliseCarteiraDTO);
        }

        public bool Equals(ISPEPessoaAnaliseCarteiraDTO other)
        {
            if (other == null)
            {
                return false;
            }

            // Two instances are equal when all twelve fields that GetHashCode combines match.
            // Null and other types are not.
            return Empresa_epr == other.Empresa_epr
                && CGC_emp == other.CGC_emp
                && Desc_emp == other.Desc_emp
                && cpf_pes == other.cpf_pes
                && nome_pes == other.nome_pes
                && Descr_cad == other.Descr_cad
                && CodQualifAssinante_epr == other.CodQualifAssinante_epr
                && RespPrincipal_epr == other.RespPrincipal_epr
                && EncarregadoLgpd_epr == other.EncarregadoLgpd_epr
                && RespContatoESocial_epr == other.RespContatoESocial_epr
                && SignatarioSped_epr == other.SignatarioSped_epr
                && RespInformacoesESocial_epr == other.RespInformacoesESocial_epr;
        }

        public override int GetHashCode()
        {
            // The field order here determines the hash. Keep it stable when adding fields.
            var hash = HashCode.Start
                .Hash(Empresa_epr)
                .Hash(CGC_emp)
                .Hash(Desc_emp)
                .Hash(cpf_pes)
                .Hash(nome_pes)
                .Hash(Descr_cad)
                .Hash(CodQualifAssinante_epr)
                .Hash(RespPrincipal_epr)
                .Hash(EncarregadoLgpd_epr)
                .Hash(RespContatoESocial_epr)
                .Hash(SignatarioSped_epr)
                .Hash(RespInformacoesESocial_epr);

            return hash;
        }

        /// <summary>
        /// Inside this member, this.GetType() binds to object.GetType(), so the call does not
        /// recurse.
        /// </summary>
        Type IDataBase.GetType()
        {
            return this.GetType();
        }
    }
}
