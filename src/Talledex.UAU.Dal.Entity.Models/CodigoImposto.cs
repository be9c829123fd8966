/*
 * Holds a CodigoImposto row as plain properties keyed by Num_Cimp. It has no reader constructor
 * and no Equals override, so two instances compare by reference even when every value matches.
 */
using Talledex.UAU.Dal.Dapper.Attributes;
using Talledex.UAU.Dal.Interfaces.Entity;
using System;
using System.Data.SqlClient;
using System.Runtime.Serialization;

namespace Talledex.UAU.Dal.Entity.Models
{
    [DataContract]
    [Table("CodigoImposto")]
    public class CodigoImposto : ICodigoImposto
    {
        /// <summary>
        /// NumImp_Cimp is an ordinary int column, separate from the Num_Cimp key below.
        /// </summary>
        [DataMember(Name = "NumImp_Cimp")]
        public int NumImp_Cimp { get; set; }

        [DataMember(Name = "CodImposto_Cimp")]
        public string CodImposto_Cimp { get; set; }

        [DataMember(Name = "Descr_Cimp")]
        public string Descr_Cimp { get; set; }

        /// <summary>
        /// The property is a non-nullable DateTime, so it cannot hold null.
        /// </summary>
        [DataMember(Name = "DataCad_Cimp")]
        public DateTime DataCad_Cimp { get; set; }

        [DataMember(Name = "UsrCad_Cimp")]
        public string UsrCad_Cimp { get; set; }

        /// <summary>
        /// This flag is stored as a byte, while FornProcPrincipal_Cimp and EnviarDCTF_Cimp are
        /// bools. The column types have to match whichever one each uses.
        /// </summary>
        [DataMember(Name = "AtInat_Cimp")]
        public byte AtInat_Cimp { get; set; }

        [DataMember(Name = "Variacao_Cimp")]
        public string Variacao_Cimp { get; set; }

        [DataMember(Name = "Periodicidade_Cimp")]
        public string Periodicidade_Cimp { get; set; }

        [DataMember(Name = "DebitoScpInc_Cimp")]
        public byte DebitoScpInc_Cimp { get; set; }

        /// <summary>
        /// Num_Cimp is the only property marked Key in this class.
        /// </summary>
        [Key]
        [DataMember(Name = "Num_Cimp")]
        public int Num_Cimp { get; set; }

        [DataMember(Name = "CodFornProc_Cimp")]
        public int CodFornProc_Cimp { get; set; }

        [DataMember(Name = "NominalProc_Cimp")]
        public string NominalProc_Cimp { get; set; }

        [DataMember(Name = "CodTv_Cimp")]
        public string CodTv_Cimp { get; set; }

        [DataMember(Name = "CodigoCMF_Cimp")]
        public string CodigoCMF_Cimp { get; set; }

        [DataMember(Name = "HistLanc_Cimp")]
        public string HistLanc_Cimp { get; set; }

        [DataMember(Name = "HistLancPago_Cimp")]
        public string HistLancPago_Cimp { get; set; }

        [DataMember(Name = "RegTributario_Cimp")]
        public byte RegTributario_Cimp { get; set; }

        [DataMember(Name = "FornProcPrincipal_Cimp")]
        public bool FornProcPrincipal_Cimp { get; set; }

        [DataMember(Name = "TipoPgto_Cimp")]
        public byte TipoPgto_Cimp { get; set; }

        [DataMember(Name = "CapImpostoReceita_cimp")]
        public string CapImpostoReceita_cimp { get; set; }

        [DataMember(Name = "HistLancTxAdm_Cimp")]
        public string HistLancTxAdm_Cimp { get; set; }

        /// <summary>
        /// This is an int, so it cannot hold null and an unset value is 0.
        /// </summary>
        [DataMember(Name = "NumCidade_Cimp")]
        public int NumCidade_Cimp { get; set; }

        [DataMember(Name = "EnviarDCTF_Cimp")]
        public bool EnviarDCTF_Cimp { get; set; }
    }
}
