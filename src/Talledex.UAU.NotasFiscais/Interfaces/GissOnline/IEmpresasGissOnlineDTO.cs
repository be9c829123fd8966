/*
 * Pairs a short company code with its description text.
 */
namespace Talledex.UAU.NotasFiscais.Interfaces.GissOnline
{
    public interface IEmpresasGissOnlineDTO
    {
        short Codigo_emp { get; set; }
        string Desc_emp { get; set; }
    }
}
