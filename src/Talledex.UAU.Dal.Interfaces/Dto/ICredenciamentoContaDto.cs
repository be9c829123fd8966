/*
 * Declares three numbers; Empresa and IntermediarioDigital are short, and PadraoCobranca is int.
 */
namespace Talledex.UAU.Dal.Interfaces.Dto
{
    public interface ICredenciamentoContaDto
    {
        short Empresa { get; set; }
        int PadraoCobranca { get; set; }
        short IntermediarioDigital { get; set; }
    }
}
