/*
 * Describes a boleto fee row over IDataBase with no [Table] attribute; four members marked
 * [ExplicitKey] identify a row, and most of the rest, such as bank, value, number and date, are
 * nullable.
 */
using Talledex.UAU.Dal.Dapper.Attributes;
using System;

namespace Talledex.UAU.Dal.Interfaces.Entity
{
    public interface ITaxaBoleto : IDataBase
    {
        /// <summary>
        /// The four [ExplicitKey] members together form the key, so a lookup needs the fee number,
        /// company, work and sale number.
        /// </summary>
        [ExplicitKey]
        int NumTaxa_Txb { get; set; }
        [ExplicitKey]
        short Empresa_Txb { get; set; }
        [ExplicitKey]
        string ObraVen_Txb { get; set; }
        [ExplicitKey]
        int NumVen_Txb { get; set; }
        short? Banco_Txb { get; set; }
        string TipoPrc_Txb { get; set; }
        decimal? ValTaxa_Txb { get; set; }
        string UsrCad_Txb { get; set; }
        int NumParcGerPrc_Txb { get; set; }
        int NumParcPrc_Txb { get; set; }
        long? SeuNum_Txb { get; set; }
        DateTime? DataCad_Txb { get; set; }
        short Anexos_Txb { get; set; }
    }
}
