using System;
using Talledex.UAU.Dal.Dapper.Attributes;

namespace Talledex.UAU.Dal.Entity.Models
{
    /// <summary>
    /// The columns of ICompIns, as the table holds them.
    /// </summary>
    public partial class CompIns
    {
        [Key]
        public short Empresa_cins { get; set; }

        [Key]
        public string Obra_cins { get; set; }

        [Key]
        public string Item_cins { get; set; }

        [Key]
        public DateTime Mes_cins { get; set; }

        [Key]
        public string Comp_cins { get; set; }

        [Key]
        public int Prod_cins { get; set; }

        [Key]
        public int Contrato_cins { get; set; }

        [Key]
        public string Ins_cins { get; set; }

        public double Coef_cins { get; set; }

        public double CoefOri_cins { get; set; }

        public double Preco_cins { get; set; }

        public byte Anexos_Cins { get; set; }

        public short EmpresaI_Cins { get; set; }

        public double PrecoSaldo_Cins { get; set; }

        public double PrecoRealizado_Cins { get; set; }

        public double ValorComp_cins { get; set; }

        public double ValorAjuste_Cins { get; set; }

        public double ValorEstorno_Cins { get; set; }

        public int TipoInsumo { get; set; }

        public double? Qdade_pls { get; set; }
    }
}
