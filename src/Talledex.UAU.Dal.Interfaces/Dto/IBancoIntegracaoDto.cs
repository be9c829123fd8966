/*
 * Declares three read-write values: an int, a string Dados_bcoint and a short Ambiente_bcoint.
 */
namespace Talledex.UAU.Dal.Interfaces.Dto
{
    public interface IBancoIntegracaoDto
    {
        int Codbco_bcoint { get; set; }
        string Dados_bcoint { get; set; }
        short Ambiente_bcoint { get; set; }
    }
}
