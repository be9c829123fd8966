/*
 * Pairs a billing status code with its description.
 */
namespace Talledex.UAU.ConfigInadimplencia.Interfaces.Regras.Participacao
{
    public interface IStatusCobrancaDTO
    {
        int Codigo_stc { get; set; }
        string Desc_stc { get; set; }
    }
}
