/*
 * Describes one installment type by its code, its description and a TipoPara value.
 */
namespace Talledex.UAU.ConfigInadimplencia.Interfaces.Regras.Participacao
{
    public interface ITipoParcelaDTO
    {
        string Tipo_par { get; set; }
        string Descricao_par { get; set; }
        string TipoPara_par { get; set; }
    }
}
