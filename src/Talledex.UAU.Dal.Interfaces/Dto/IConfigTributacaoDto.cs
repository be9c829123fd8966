/*
 * Declares four members; Num_cspc, Descricao_cspc and Tributacao_cspc reappear with the same types
 * in IDadosContribuinteMITDto.
 */
namespace Talledex.UAU.Dal.Interfaces.Dto
{
    public interface IConfigTributacaoDto : IDataBase
    {
        int Num_cspc { get; set; }
        string Descricao_cspc { get; set; }
        short EmpresaEscr_cspc { get; set; }
        byte Tributacao_cspc { get; set; }
    }
}
