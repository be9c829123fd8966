/*
 * Carries a code and a description for one person category.
 */
namespace Talledex.UAU.ConfigInadimplencia.Interfaces.Regras.Participacao
{
    public interface ICategPessoaDTO
    {
        string Codigo_cger { get; set; }
        string Desc_cger { get; set; }
    }
}
