using System;
using System.Runtime.Serialization;
using Talledex.UAU.Dal.Dapper.Attributes;

namespace Talledex.UAU.Dal.Entity.Models
{
    /// <summary>
    /// The columns of IIntegracaoProcessoPagtoHCM, as the table holds them.
    /// </summary>
    public partial class IntegracaoProcessoPagtoHCM
    {
        [DataMember(Name = "Num_iph")]
        [Key]
        public int Num_iph { get; set; }

        [DataMember(Name = "CodCifHCM_iph")]
        public short CodCifHCM_iph { get; set; }

        [DataMember(Name = "CodForn_iph")]
        public int? CodForn_iph { get; set; }

        [DataMember(Name = "Nome_pes")]
        public string Nome_pes { get; set; }

        [DataMember(Name = "Tipo_pes")]
        public byte? Tipo_pes { get; set; }

        [DataMember(Name = "tipoPes_agrupado")]
        public byte? tipoPes_agrupado { get; set; }

        [DataMember(Name = "GerarDocFiscal_iph")]
        public bool GerarDocFiscal_iph { get; set; }

        [DataMember(Name = "EspecieDoc_iph")]
        public string EspecieDoc_iph { get; set; }

        [DataMember(Name = "DtDocFiscal_iph")]
        public short? DtDocFiscal_iph { get; set; }

        [DataMember(Name = "UsrAlteracao_iph")]
        public string UsrAlteracao_iph { get; set; }

        [DataMember(Name = "DtAlteracao_iph")]
        public DateTime DtAlteracao_iph { get; set; }

        [DataMember(Name = "TipoFornecedor_iph")]
        public byte TipoFornecedor_iph { get; set; }

        [DataMember(Name = "AgruparProcesso_iph")]
        public byte AgruparProcesso_iph { get; set; }

        [DataMember(Name = "CodFornProcAgrupado_iph")]
        public int? CodFornProcAgrupado_iph { get; set; }

        [DataMember(Name = "AgruparComOutrosCIF_iph")]
        public byte AgruparComOutrosCIF_iph { get; set; }

        [DataMember(Name = "Encargo_iph")]
        public byte Encargo_iph { get; set; }

        [DataMember(Name = "ProcServico_iph")]
        public byte ProcServico_iph { get; set; }

        [DataMember(Name = "CodComp_iph")]
        public string CodComp_iph { get; set; }

        [DataMember(Name = "Descr_comp")]
        public string Descr_comp { get; set; }

        [DataMember(Name = "Unid_comp")]
        public string Unid_comp { get; set; }

        [DataMember(Name = "NumCsf_comp")]
        public int NumCsf_comp { get; set; }

        [DataMember(Name = "CodigoCsrf_csf")]
        public string CodigoCsrf_csf { get; set; }

        [DataMember(Name = "Descr_csf")]
        public string Descr_csf { get; set; }

        [DataMember(Name = "NomeFornProcAgrupado")]
        public string NomeFornProcAgrupado { get; set; }

        [DataMember(Name = "TipoImposto_iph")]
        public int? TipoImposto_iph { get; set; }

        [DataMember(Name = "NumCimp_iph")]
        public int? NumCimp_iph { get; set; }

        [DataMember(Name = "CodIns_iph")]
        public string CodIns_iph { get; set; }
    }
}
