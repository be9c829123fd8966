/*
 * Declares VendasLogParc rows, each one installment parameter of a sale. Company, sale number,
 * site and NumParam_Vlp are marked with KeyAttribute. Each row holds type, NumParc_Vlp, value,
 * interest, Como_Vlp, indexation, amortization and the installment, interest and adjustment dates,
 * plus grace and pro-rata interest settings.
 */
using Talledex.UAU.Dal.Dapper.Attributes;
using Talledex.UAU.Dal.Entity;
using System;

namespace Talledex.UAU.Dal.Interfaces.Entity
{
    [TableAttribute("VendasLogParc")]
    public interface IVendasLogParc : IDataBase
    {
        [KeyAttribute]
        short Empresa_vlp { get; set; }
        [KeyAttribute]
        int NumVen_Vlp { get; set; }
        [KeyAttribute]
        string Obra_Vlp { get; set; }
        [KeyAttribute]
        short NumParam_Vlp { get; set; }
        string Tipo_Vlp { get; set; }
        int NumParc_Vlp { get; set; }
        decimal Valor_Vlp { get; set; }
        decimal Juros_Vlp { get; set; }
        string Como_Vlp { get; set; }
        string IdxReaj_Vlp { get; set; }
        byte Amort_Vlp { get; set; }
        byte BeginEnd_Vlp { get; set; }
        DateTime DtParc_Vlp { get; set; }
        DateTime DtJuros_Vlp { get; set; }
        DateTime DtReaj_Vlp { get; set; }
        /// <summary>
        /// DtJurosComJuros_vlp is a byte, so it can hold any value from 0 to 255, unlike the bool
        /// CobrarJurosProRataPrimeiroMes_Vlp.
        /// </summary>
        byte DtJurosComJuros_vlp { get; set; }
        /// <summary>
        /// DataSegJuros_vlp and PorcSegJuros_vlp are nullable, so either may be absent on a row.
        /// </summary>
        DateTime? DataSegJuros_vlp { get; set; }
        decimal? PorcSegJuros_vlp { get; set; }
        short CarenciaAtraso_vlp { get; set; }
        short CarenciaAtrasoCorrecao_vlp { get; set; }
        /// <summary>
        /// CobrarJurosProRata_vlp is a short, so it stores a number rather than a true or false
        /// value.
        /// </summary>
        short CobrarJurosProRata_vlp { get; set; }
        bool CobrarJurosProRataPrimeiroMes_Vlp { get; set; }

    }
}
