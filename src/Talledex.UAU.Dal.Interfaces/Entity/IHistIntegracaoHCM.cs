/*
 * Describes HCM integration history rows keyed by Num_hih. It has no Table attribute and does not
 * extend IDataBase.
 */
using Talledex.UAU.Dal.Dapper.Attributes;
using System;

namespace Talledex.UAU.Dal.Interfaces.Entity
{
    public interface IHistIntegracaoHCM 
    {
        [Key]
        int Num_hih { get; set; }

        byte Tipo_hih { get; set; }

        short EmpresaHCM_hih { get; set; }

        byte Status_hih { get; set; }

        string Resultado_hih { get; set; }

        DateTime DataInicio_hih { get; set; }

        /// <summary>
        /// DataFim_hih is nullable, so a row can have a start date without an end date.
        /// </summary>
        DateTime? DataFim_hih { get; set; }

        string UsrCad_hih { get; set; }
    }
}
