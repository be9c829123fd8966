/*
 * Holds a code and description pair with the same shape as the person category; the two-argument
 * constructor stores codigo in Codigo_cger and descricao in Desc_cger.
 */
using Talledex.UAU.ConfigInadimplencia.Interfaces.Regras.Participacao;

namespace Talledex.UAU.ConfigInadimplencia.DTOs.Regras.Participacao
{
    public class CategProdutoDTO : ICategProdutoDTO
    {
        public string Codigo_cger { get; set; }
        public string Desc_cger { get; set; }


        public CategProdutoDTO()
        {
            
        }

        public CategProdutoDTO(string codigo, string descricao)
        {
            Codigo_cger = codigo;
            Desc_cger = descricao;
        }
    }
}
