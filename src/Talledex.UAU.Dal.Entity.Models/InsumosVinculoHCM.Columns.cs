using System;
using System.Runtime.Serialization;
using Talledex.UAU.Dal.Dapper.Attributes;

namespace Talledex.UAU.Dal.Entity.Models
{
    /// <summary>
    /// The columns of IInsumosVinculoHCM, as the table holds them.
    /// </summary>
    public partial class InsumosVinculoHCM
    {
        [DataMember(Name = "Num_ivh")]
        [Key]
        public int Num_ivh { get; set; }

        [DataMember(Name = "CodCifHCM_ivh")]
        public short CodCifHCM_ivh { get; set; }

        [DataMember(Name = "CodInsPL_ivh")]
        public string CodInsPL_ivh { get; set; }

        [DataMember(Name = "DtInicio_ivh")]
        public DateTime DtInicio_ivh { get; set; }

        [DataMember(Name = "DtFim_ivh")]
        public DateTime? DtFim_ivh { get; set; }

        [DataMember(Name = "Empresa_ivh")]
        public short? Empresa_ivh { get; set; }

        [DataMember(Name = "DescricaoEmpresa")]
        public string DescricaoEmpresa { get; set; }

        [DataMember(Name = "Obra_ivh")]
        public string Obra_ivh { get; set; }

        [DataMember(Name = "DescricaoObra")]
        public string DescricaoObra { get; set; }

        [DataMember(Name = "UsrAlteracao_ivh")]
        public string UsrAlteracao_ivh { get; set; }

        [DataMember(Name = "DtAlteracao_ivh")]
        public DateTime DtAlteracao_ivh { get; set; }

        [DataMember(Name = "EstCargoHCM_ivh")]
        public short? EstCargoHCM_ivh { get; set; }

        [DataMember(Name = "CodCargoHCM_ivh")]
        public string CodCargoHCM_ivh { get; set; }

        [DataMember(Name = "MesPlanejado_ivh")]
        public byte MesPlanejado_ivh { get; set; }

        [DataMember(Name = "ReplanejarAutomatico_ivh")]
        public bool ReplanejarAutomatico_ivh { get; set; }
    }
}
