/*
 * Identifies one company and project pair by code and carries the description of each.
 */
namespace Talledex.UAU.ConfigInadimplencia.Interfaces.Regras.Participacao
{
    public interface IEmpObraDTO
    {
        int codigo_emp { get; set; }
        string obra_emp { get; set; }
        string descr_obr { get; set; }
        string desc_emp { get; set; }
    }
}
