/*
 * Tagged with Table("ClassificacaoTributaria"), with [Key] on Num_ct. Compared with the DTO, it
 * adds two decimal percentages, a bool TributacaoRegular_ct and a byte TipoAliquota_ct.
 */
using Talledex.UAU.Dal.Dapper.Attributes;
using System;

namespace Talledex.UAU.Dal.Interfaces.Entity
{
    [Table("ClassificacaoTributaria")]
    public interface IClassificacaoTributaria : IDataBase
    {
        [Key]
        int Num_ct { get; set; }
        /// <summary>
        /// NumST_ct is an int, the same type as Num_st in ISituacaoTributariaDTO.
        /// </summary>
        int NumST_ct { get; set; }
        string Codigo_ct { get; set; }
        string Descricao_ct { get; set; }
        byte AtInat_ct { get; set; }
        DateTime DataCad_ct { get; set; }
        string UsrCad_ct { get; set; }
        decimal PorcentReducaoCBS_ct { get; set; }
        decimal PorcentReducaoIBS_ct { get; set; }
        bool TributacaoRegular_ct { get; set; }
        byte TipoAliquota_ct { get; set; }
    }
}
