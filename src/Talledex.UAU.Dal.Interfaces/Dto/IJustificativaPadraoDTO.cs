/*
 * Standard justification row: number, description, byte type with its description, and notes.
 */
namespace Talledex.UAU.Dal.Interfaces.Dto
{
    public interface IJustificativaPadraoDTO
    {
        int NumJustificativa { get; set; }
        string DescJustificativa { get; set; }
        byte TipoJustificativa { get; set; }
        string DescTipoJustificativa { get; set; }
        string Observacoes { get; set; }
    }
}
