/*
 * Holds a product number, description and unit text; the three-argument constructor copies them in
 * order into NumProd_psc, Descricao_psc and Unidade_psc, while the empty one leaves the strings
 * null.
 */
using Talledex.UAU.ConfigInadimplencia.Interfaces.Regras.Participacao;

namespace Talledex.UAU.ConfigInadimplencia.DTOs.Regras.Participacao
{
    public class ProdutoDTO : IProdutoDTO
    {
        public int NumProd_psc { get; set; }
        public string Descricao_psc { get; set; }
        public string Unidade_psc { get; set; }

        public ProdutoDTO(){ }

        public ProdutoDTO(int produto,  string descricao, string unidade)
        {
            NumProd_psc = produto;
            Descricao_psc = descricao;
            Unidade_psc = unidade;
        }
    }
}
