/*
 * Holds a record numbered Num_ivh with its date range, optional company, obra with descriptions,
 * and last-alteration date and user.
 */
using System;

namespace Talledex.UAU.Dal.Interfaces.Dto
{
    public interface IPlanejamentoDeObraDTO
    {
        int Num_ivh { get; set; }
        short CodCifHCM_ivh { get; set; }
        string CodInsPL_ivh { get; set; }
        DateTime DtInicio_ivh { get; set; }
        /// <summary>
        /// Only the end date is nullable, so a range with no end can be represented while the start
        /// date always holds a value.
        /// </summary>
        DateTime? DtFim_ivh { get; set; }
        short? Empresa_ivh { get; set; }
        string Desc_emp { get; set; }
        string Obra_ivh { get; set; }
        string descr_obr { get; set; }
        DateTime DtAlteracao_ivh { get; set; }
        string UsrAlteracao_ivh { get; set; }
    }
}
