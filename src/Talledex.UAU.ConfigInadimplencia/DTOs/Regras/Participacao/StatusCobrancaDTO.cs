/*
 * Holds a charging status as code and description; the two-argument constructor copies them, while
 * the empty one leaves Codigo_stc 0 and Desc_stc null.
 */
using Talledex.UAU.ConfigInadimplencia.Interfaces.Regras.Participacao;

namespace Talledex.UAU.ConfigInadimplencia.DTOs.Regras.Participacao
{
    public class StatusCobrancaDTO : IStatusCobrancaDTO
    {
        public int Codigo_stc { get; set; }
        public string Desc_stc { get; set; }

        public StatusCobrancaDTO()
        {
            
        }

        public StatusCobrancaDTO(int codigo, string descricao)
        {
            Codigo_stc = codigo;
            Desc_stc = descricao;
        }
    }
}
