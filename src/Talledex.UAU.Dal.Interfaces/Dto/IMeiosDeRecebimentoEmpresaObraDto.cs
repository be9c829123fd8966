/*
 * Payment-method row per company and obra: Int16 company with description, obra code and
 * description, Num_Mdr and description.
 */
using System;

namespace Talledex.UAU.Dal.Interfaces.Dto
{
    public interface IMeiosDeRecebimentoEmpresaObraDto
    {
        Int16 Empresa_obr { get; set; }
        string Desc_emp { get; set; }
        string cod_obr { get; set; }
        string descr_obr { get; set; }
        Int32 Num_Mdr { get; set; }
        string Descricao_Mdr { get; set; }
    }
}
