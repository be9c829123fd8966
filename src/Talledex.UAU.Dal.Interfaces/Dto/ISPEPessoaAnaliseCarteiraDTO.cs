/*
 * Lists, on IDataBase, a person linked to a company with the company's number, CGC and name, the
 * person's CPF and name, a registration description and a qualification code.
 */
namespace Talledex.UAU.Dal.Interfaces.Dto
{
    public interface ISPEPessoaAnaliseCarteiraDTO : IDataBase
    {
        public int Empresa_epr { get; set; }
        public string CGC_emp { get; set; }
        public string Desc_emp { get; set; }
        public string cpf_pes { get; set; }
        public string nome_pes { get; set; }
        public string Descr_cad { get; set; }
        public string CodQualifAssinante_epr { get; set; }
        /// <summary>
        /// Each of the five role markers below is a string, not a bool, so callers must compare
        /// text.
        /// </summary>
        public string RespPrincipal_epr { get; set; }
        public string EncarregadoLgpd_epr { get; set; }
        public string RespContatoESocial_epr { get; set; }
        public string SignatarioSped_epr { get; set; }
        public string RespInformacoesESocial_epr { get; set; }
    }
}
