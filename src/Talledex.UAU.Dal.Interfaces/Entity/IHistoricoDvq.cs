/*
 * Maps rows of the HistoricoDVQ table; the name in the attribute differs in case from the
 * interface name.
 */
using Talledex.UAU.Dal.Dapper.Attributes;
using System;


namespace Talledex.UAU.Dal.Interfaces.Entity
{

    [Table("HistoricoDVQ")]
    public interface IHistoricoDvq : IDataBase
    {
        /// <summary>
        /// No property is marked as a key.
        /// </summary>
        string ValorConf_hdvq { get; set; }

        byte AcaoConf_hdvq { get; set; }

        DateTime DataAlter_hdvq { get; set; }

        string UserAlter_hdvq { get; set; }

        int Empresa_hdvq { get; set; }

        string Obra_hdvq { get; set; }

        /// <summary>
        /// Processo_hdvq and Parcela_hdvq together with company and obra place the row.
        /// </summary>
        int Processo_hdvq { get; set; }

        int Parcela_hdvq { get; set; }
    }
}
