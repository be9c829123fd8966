/*
 * Pairs a company code with an obra code and both descriptions. The constructor takes descEmpresa
 * before descObra, the reverse of the property order, so positional calls must follow the
 * parameter list.
 */
using Talledex.UAU.ConfigInadimplencia.Interfaces.Regras.Participacao;

namespace Talledex.UAU.ConfigInadimplencia.DTOs.Regras.Participacao
{
    public class EmpObraDTO : IEmpObraDTO
    {
        public int codigo_emp { get; set; }
        public string obra_emp { get; set; }
        public string descr_obr { get; set; }
        public string desc_emp { get; set; }

        public EmpObraDTO(){ }

        public EmpObraDTO(int empresa, string obra, string descEmpresa, string descObra)
        {
            codigo_emp = empresa;
            obra_emp = obra;
            desc_emp = descEmpresa;
            descr_obr = descObra;
        }
    }
}
