/*
 * Identifies an installment type by a string code rather than a number, plus its description and a
 * TipoPara_par string; the constructor copies tipo, descricao and tipoPara into them in that
 * order.
 */
using Talledex.UAU.ConfigInadimplencia.Interfaces.Regras.Participacao;


namespace Talledex.UAU.ConfigInadimplencia.DTOs.Regras.Participacao
{
    public class TipoParcelaDTO : ITipoParcelaDTO
    {
        public string Tipo_par { get; set; }
        public string Descricao_par { get; set; }
        public string TipoPara_par { get; set; }

        public TipoParcelaDTO(){ }

        public TipoParcelaDTO(string tipo, string descricao, string tipoPara)
        {
            Tipo_par = tipo;
            Descricao_par = descricao;
            TipoPara_par = tipoPara;
        }
    }
}
