/*
 * Holds a numeric code and its Qualifica text; the two-argument constructor copies them, and the
 * empty one leaves Codigo 0 and Qualifica null.
 */
using Talledex.UAU.ConfigInadimplencia.Interfaces.Regras.Participacao;

namespace Talledex.UAU.ConfigInadimplencia.DTOs.Regras.Participacao
{
    public class QualificacaoDTO : IQualificacaoDTO
    {
        public int Codigo { get; set; }
        public string Qualifica { get; set; }

        public QualificacaoDTO()
        {
            
        }

        public QualificacaoDTO(int codigo, string qualifica)
        {
            Codigo = codigo;
            Qualifica = qualifica;
        }
    }
}
