/*
 * Flat row joining a company (Empresa_obr, Desc_emp) and a work (cod_obr, descr_obr) with a
 * Num_Mdr entry and its description. It holds data only, with no behavior.
 */
using System;
using Talledex.UAU.Dal.Interfaces.Dto;
using Talledex.UAU.Dal.Interfaces.Entity;

namespace Talledex.UAU.Dal.Dto.Models
{
    public class MeiosDeRecebimentoEmpresaObraDto : IMeiosDeRecebimentoEmpresaObraDto
    {
        public Int16 Empresa_obr { get; set; }
        public String Desc_emp { get; set; }
        public String cod_obr { get; set; }
        public String descr_obr { get; set; }
        public Int32 Num_Mdr { get; set; }
        public String Descricao_Mdr { get; set; }
    }
}
