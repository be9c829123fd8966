/*
 * Maps the ControleComissao table. Five properties carry the Key attribute together: Empresa_ctrc,
 * CodPes_ctrc, Obra_ctrc, NumVend_ctrc and NumComissao_ctrc. Money values are decimal, and the
 * DataPgto, DataCancelou, DataLiberacao, DataAcrescimo and DataDesconto columns are all DateTime?,
 * so a row may have none of them set.
 */
using Talledex.UAU.Dal.Dapper.Attributes;
using System;

namespace Talledex.UAU.Dal.Interfaces.Entity
{
    [Table("ControleComissao")]
    public interface IControleComissao : IDataBase
    {
        [Key]
        short Empresa_ctrc { get; set; }
        [Key]
        int CodPes_ctrc { get; set; }
        [Key]
        string Obra_ctrc { get; set; }
        [Key]
        int NumVend_ctrc { get; set; }
        [Key]
        int NumComissao_ctrc { get; set; }

        string CodCargo_ctrc { get; set; }
        /// <summary>
        /// ValComissao_ctrc, ValAcrescimo_ctrc and ValDesconto_ctrc are non-nullable decimal, so
        /// every row holds a number for each, while PorcentVenda_ctrc is decimal? and may be null.
        /// </summary>
        decimal ValComissao_ctrc { get; set; }
        DateTime? DataPgto_ctrc { get; set; }
        decimal? PorcentVenda_ctrc { get; set; }
        byte Status_ctrc { get; set; }
        byte GerarProcesso_ctrc { get; set; }
        int? NumProc_ctrc { get; set; }
        DateTime? DataLiberacao_ctrc { get; set; }
        string UsrPagou_ctrc { get; set; }
        string UsrCancelou_ctrc { get; set; }
        DateTime? DataCancelou_ctrc { get; set; }
        string Obs_ctrc { get; set; }
        byte? Anexos_ctrc { get; set; }
        short? EmpresaProc_ctrc { get; set; }
        string ObraProc_ctrc { get; set; }
        DateTime? DataAcrescimo_ctrc { get; set; }
        string UsrAcrescimo_ctrc { get; set; }
        decimal ValAcrescimo_ctrc { get; set; }
        DateTime? DataDesconto_ctrc { get; set; }
        string UsrDesconto_ctrc { get; set; }
        decimal ValDesconto_ctrc { get; set; }
        byte PgtoDireto_ctrc { get; set; }
        byte TipoLanc_ctrc { get; set; }
        int? NumRecibo_ctrc { get; set; }
        string UsrLiberacao_ctrc { get; set; }
        short? EmpresaBanco_ctrc { get; set; }
        short? NumeroBanco_ctrc { get; set; }
        string ContaBanco_ctrc { get; set; }
        DateTime? DataPrevPgto_ctrc { get; set; }
        int? NumParc_ctrc { get; set; }
        int? NumParcGer_ctc { get; set; }
        string TipoPar_ctc { get; set; }
        int? StatusEscritura_ctc { get; set; }

    }
}
