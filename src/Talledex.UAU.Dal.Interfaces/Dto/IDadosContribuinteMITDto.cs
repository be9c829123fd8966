/*
 * Declares a flat row of _emp, _pes, _tel, _doc and _cspc suffixed members. The last three repeat
 * Num_cspc, Descricao_cspc and Tributacao_cspc from IConfigTributacaoDto with the same types.
 */
namespace Talledex.UAU.Dal.Interfaces.Dto
{
    public interface IDadosContribuinteMITDto : IDataBase
    {
        /// <summary>
        /// Codigo_emp is short, like the Empresa members of several other contracts.
        /// </summary>
        short Codigo_emp { get; set; }
        string CGC_emp { get; set; }
        int Cod_pes { get; set; }
        string Cpf_pes { get; set; }
        string Nome_pes { get; set; }
        string Email_pes { get; set; }
        string Ddd_tel { get; set; }
        string Fone_tel { get; set; }
        string Registro_doc { get; set; }
        string Uf_doc { get; set; }
        int Num_cspc { get; set; }
        string Descricao_cspc { get; set; }
        byte Tributacao_cspc { get; set; }
    }
}
