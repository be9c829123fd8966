/*
 * Has the same shape as ICategPessoaDTO, but is used for product categories.
 */
namespace Talledex.UAU.ConfigInadimplencia.Interfaces.Regras.Participacao
{
    public interface ICategProdutoDTO
    {
        string Codigo_cger { get; set; }
        string Desc_cger { get; set; }
    }
}
