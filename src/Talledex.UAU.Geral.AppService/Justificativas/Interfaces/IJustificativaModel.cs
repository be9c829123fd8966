/*
 * Read-write contract pairing an int number and a byte type, each with its description string,
 * plus Observacoes.
 */
namespace Talledex.UAU.Geral.AppService.Justificativas.Interfaces
{
    public interface IJustificativaModel
    {
        int NumJustificativa { get; set; }
        string DescJustificativa { get; set; }
        byte TipoJustificativa { get; set; }
        string DescTipoJustificativa { get; set; }
        string Observacoes { get; set; }
    }
}
