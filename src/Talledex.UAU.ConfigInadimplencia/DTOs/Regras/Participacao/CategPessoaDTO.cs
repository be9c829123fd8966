/*
 * Holds a code and description pair; the two-argument constructor stores codigo in Codigo_cger and
 * descricao in Desc_cger, and the empty one leaves both null.
 */
using Talledex.UAU.ConfigInadimplencia.Interfaces.Regras.Participacao;

namespace Talledex.UAU.ConfigInadimplencia.DTOs.Regras.Participacao
{
    public class CategPessoaDTO : ICategPessoaDTO
    {
        public string Codigo_cger { get; set; }
        public string Desc_cger { get; set; }


        public CategPessoaDTO()
        {
            
        }

        public CategPessoaDTO(string codigo, string descricao)
        {
            Codigo_cger = codigo;
            Desc_cger = descricao;
        }
    }
}
