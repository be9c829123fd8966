/*
 * Maps the CustasTipo table, keyed by Num_Ctp marked ExplicitKey so the caller supplies it; the
 * remaining columns are a description, registration user and date, and eight non-nullable byte
 * columns.
 */
using Talledex.UAU.Dal.Dapper.Attributes;
using System;

namespace Talledex.UAU.Dal.Interfaces.Entity
{
    [Table("CustasTipo")]
    public interface ICustasTipo : IDataBase
    {
        [ExplicitKey]
        int Num_Ctp { get; set; }
        string Descr_Ctp { get; set; }
        DateTime DataCad_Ctp { get; set; }
        string UsrCad_Ctp { get; set; }
        byte CobrarTxAdm_Ctp { get; set; }
        byte CobrarJuros_Ctp { get; set; }
        byte CobrarMulta_Ctp { get; set; }
        byte CobrarImposto_Ctp { get; set; }
        byte AtInat_Ctp { get; set; }
        byte CobrarCorrecao_Ctp { get; set; }
        byte CobrarCPMF_Ctp { get; set; }
        byte RepassarLocador_Ctp { get; set; }

    }
}
