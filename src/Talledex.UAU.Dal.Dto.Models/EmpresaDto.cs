/*
 * Carries a company's numeric code, description and CGC string together with an obra code and
 * description and a tipo_erh value, plus a GetType that hides object's and returns the runtime
 * type.
 */
using Talledex.UAU.Dal.Interfaces;
using Talledex.UAU.Dal.Interfaces.Dto;
using Talledex.UAU.Helpers.Estruturas;
using System;

namespace Talledex.UAU.Dal.Dto.Models
{
    public class EmpresaDto : IEmpresaDto, IDataBase
    {
        public Type GetType()
        {
            return base.GetType();
        }

        public int codigo_emp { get; set; }
        public string obra_emp { get; set; }
        public string descr_obr { get; set; }
        public string desc_emp { get; set; }
        public string cgc_emp { get; set; }
        public string tipo_erh { get; set; }
    }
}
