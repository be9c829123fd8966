/*
 * Pairs a numeric code with a qualification text.
 */
namespace Talledex.UAU.ConfigInadimplencia.Interfaces.Regras.Participacao
{
    public interface IQualificacaoDTO
    {
        int Codigo { get; set; }
        string Qualifica { get; set; }
    }
}
