/*
 * Maps table OcorrenciaVinculo with a two-part explicit key of Num_ocv and the string NumDoc_ocv,
 * so one Num_ocv can appear in several rows with different NumDoc_ocv values.
 */
using Talledex.UAU.Dal.Dapper.Attributes;
using System;

namespace Talledex.UAU.Dal.Interfaces.Entity
{
    [Table("OcorrenciaVinculo")]
    public interface IOcorrenciaVinculo : IDataBase
    {
        [ExplicitKey]
        int Num_ocv { get; set; }
        [ExplicitKey]
        string NumDoc_ocv { get; set; }
        string Obs_ocv { get; set; }
        string UsrCad_ocv { get; set; }
        DateTime DataCad_ocv { get; set; }
        byte Status_ocv { get; set; }
        int NumVtwf_ocv { get; set; }
        int NumOco_ocv { get; set; }
        short Empresa_ocv { get; set; }
    }
}
