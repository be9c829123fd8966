using System.Runtime.Serialization;
using Talledex.UAU.Dal.Dapper.Attributes;
using Talledex.UAU.Dal.Interfaces.Entity;

namespace Talledex.UAU.Dal.Entity.Models
{
    /// <summary>
    /// The columns of IInsumosGeral, as the table holds them.
    /// </summary>
    public partial class InsumosGeral
    {
        [DataMember(Name = "Cod_ins")]
        [Key]
        public string Cod_ins { get; set; }

        [DataMember(Name = "Descr_ins")]
        public string Descr_ins { get; set; }

        [DataMember(Name = "Unidade")]
        public IUnidInsumoGeral Unidade { get; set; }

        [DataMember(Name = "Unid_ins")]
        public string Unid_ins { get; set; }

        [DataMember(Name = "Tipo_ins")]
        public short? Tipo_ins { get; set; }

        [DataMember(Name = "CategMovFin_ins")]
        public string CategMovFin_ins { get; set; }

        [DataMember(Name = "Cap_ins")]
        public string Cap_ins { get; set; }

        [DataMember(Name = "AtInat_ins")]
        public int AtInat_ins { get; set; }

        [DataMember(Name = "Conf_ins")]
        public bool Conf_ins { get; set; }

        [DataMember(Name = "Preco_ins")]
        public double Preco_ins { get; set; }

        [DataMember(Name = "G1G2_ins")]
        public int G1G2_ins { get; set; }
    }
}
