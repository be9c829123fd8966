/*
 * Holds one registered rule row: the rule code and description, a De to Ate range kept as strings,
 * and the referenced code and description. No numeric parsing happens here, and the six-argument
 * constructor copies its arguments in declaration order.
 */
using Talledex.UAU.ConfigInadimplencia.Interfaces.Regras;

namespace Talledex.UAU.ConfigInadimplencia.DTOs.Regras
{
    public class RegraDTO : IRegraDTO
    {
        public int Codigo_Regra { get; set; }
        public string Descricao_Regra { get; set; }
        public string De { get; set; }
        public string Ate { get; set; }

        public int Codigo_Referencia { get; set; }
        public string Descricao_Referencia { get; set; }

        public RegraDTO(){ }

        public RegraDTO(int codRegra, string descRegra, string de, string ate, int codReferencia, string descReferencia)
        {
            Codigo_Regra = codRegra;
            Descricao_Regra = descRegra;
            De = de;
            Ate = ate;
            Codigo_Referencia = codReferencia;
            Descricao_Referencia = descReferencia;
        }
    }
}
