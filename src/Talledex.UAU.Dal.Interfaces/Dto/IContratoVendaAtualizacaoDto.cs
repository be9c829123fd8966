/*
 * Declares the Empresa/Obra/Venda triple plus NumMapa and ReferenciaExtEmpreendimento, with no
 * base interface or table attribute.
 */
namespace Talledex.UAU.Dal.Interfaces.Dto
{
    public interface IContratoVendaAtualizacaoDto
    {
        int Empresa { get; set; }
        string Obra { get; set; }
        int Venda { get; set; }
        int NumMapa { get; set; }
        string ReferenciaExtEmpreendimento { get; set; }
    }
}
