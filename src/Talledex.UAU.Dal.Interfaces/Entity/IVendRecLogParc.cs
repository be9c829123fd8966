/*
 * Describes a VendRecLogParc row over IDataBase with sale, installment, value, interest, index and
 * date settings; no member carries a key attribute.
 */
using Talledex.UAU.Dal.Dapper.Attributes;
using System;

namespace Talledex.UAU.Dal.Interfaces.Entity
{
    [Table("VendRecLogParc")]
    public interface IVendRecLogParc : IDataBase
    {
        /// <summary>
        /// Neither [Key] nor [ExplicitKey] appears on any member, so the contract itself names no
        /// identifying column.
        /// </summary>
        short Empresa_vrl { get; set; }
        int NumVen_Vrl { get; set; }
        string Obra_Vrl { get; set; }
        short NumParam_Vrl { get; set; }
        string Tipo_Vrl { get; set; }
        int? NumParc_Vrl { get; set; }
        decimal? Valor_Vrl { get; set; }
        decimal? Juros_Vrl { get; set; }
        string Como_Vrl { get; set; }
        string IdxReaj_Vrl { get; set; }
        /// <summary>
        /// Amort_Vrl and BeginEnd_Vrl are nullable bytes, while DtJurosComJuros_Vrl below is a
        /// non-nullable byte.
        /// </summary>
        byte? Amort_Vrl { get; set; }
        byte? BeginEnd_Vrl { get; set; }
        DateTime? DtParc_Vrl { get; set; }
        DateTime? DtJuros_Vrl { get; set; }
        DateTime? DtReaj_Vrl { get; set; }
        byte DtJurosComJuros_Vrl { get; set; }
        DateTime? DataSegJuros_vrl { get; set; }
        decimal? PorcSegJuros_vrl { get; set; }
        /// <summary>
        /// The grace-period and pro-rata fields are non-nullable shorts, so they read as 0 when
        /// unset.
        /// </summary>
        short CarenciaAtraso_vrl { get; set; }
        short CarenciaAtrasoCorrecao_vrl { get; set; }
        short CobrarJurosProRata_vrl { get; set; }
        /// <summary>
        /// A real bool, unlike the short CobrarJurosProRata_vrl before it.
        /// </summary>
        bool CobrarJurosProRataPrimeiroMes_vrl { get; set; }
    }
}
