/*
 * Tagged with Table("CompIns") and given an eight-part key, each part marked with the fully
 * qualified KeyAttribute. The key is made of Empresa_cins, Obra_cins, Item_cins, Mes_cins,
 * Comp_cins, Prod_cins, Contrato_cins and Ins_cins. The remaining members are values, mostly
 * double.
 */
using System;
using Talledex.UAU.Dal.Dapper.Attributes;

namespace Talledex.UAU.Dal.Interfaces.Entity
{
    [Table("CompIns")]
    public interface ICompIns : IDataBase
    {
        [Talledex.UAU.Dal.Dapper.Attributes.KeyAttribute]
        short Empresa_cins { get; set; }

        [Talledex.UAU.Dal.Dapper.Attributes.KeyAttribute]
        string Obra_cins { get; set; }

        [Talledex.UAU.Dal.Dapper.Attributes.KeyAttribute]
        string Item_cins { get; set; }

        /// <summary>
        /// Mes_cins is a full DateTime inside the key, so two dates in the same month with
        /// different days or times form different keys.
        /// </summary>
        [Talledex.UAU.Dal.Dapper.Attributes.KeyAttribute]
        DateTime Mes_cins { get; set; }

        [Talledex.UAU.Dal.Dapper.Attributes.KeyAttribute]
        string Comp_cins { get; set; }

        [Talledex.UAU.Dal.Dapper.Attributes.KeyAttribute]
        int Prod_cins { get; set; }

        [Talledex.UAU.Dal.Dapper.Attributes.KeyAttribute]
        int Contrato_cins { get; set; }

        [Talledex.UAU.Dal.Dapper.Attributes.KeyAttribute]
        string Ins_cins { get; set; }

        double Coef_cins { get; set; }
        double CoefOri_cins { get; set; }
        double Preco_cins { get; set; }
        byte Anexos_Cins { get; set; }
        short EmpresaI_Cins { get; set; }
        double PrecoSaldo_Cins { get; set; }
        double PrecoRealizado_Cins { get; set; }
        double ValorComp_cins { get; set; }
        double ValorAjuste_Cins { get; set; }
        double ValorEstorno_Cins { get; set; }
        int TipoInsumo { get; set; }
        /// <summary>
        /// Qdade_pls is the only nullable member and uses the _pls suffix instead of _cins.
        /// TipoInsumo has no suffix at all.
        /// </summary>
        double? Qdade_pls { get; set; }
    }
}
