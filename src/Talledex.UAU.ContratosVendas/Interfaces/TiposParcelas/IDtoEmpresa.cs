/*
 * Contract for a company record: an integer Emp_uo key plus three descriptive strings.
 */
namespace Talledex.UAU.ContratosVendas.Interfaces.TiposParcelas
{
    public interface IDtoEmpresa
    {
        int Emp_uo { get; set; }
        string Desc_emp { get; set; }
        string CGC_emp { get; set; }
        string NomeFantasia_emp { get; set; }
    }
}
