/*
 * Extends IDataBase with _pfg installment columns for company, work, sale, installment numbers,
 * dates, type and value, plus lowercase description and cliente members and decimal value columns
 * that have no suffix.
 */
using System;

namespace Talledex.UAU.Dal.Interfaces.Dto
{
    public interface IParcelasFinanciamentoGeradasDto : IDataBase
    {
        /// <summary>
        /// Empresa_pfg is short, so company codes above 32767 do not fit.
        /// </summary>
        short Empresa_pfg { get; set; }
        string descEmpresa { get; set; }
        string Obra_pfg { get; set; }
        string descObra { get; set; }
        int NumVend_pfg { get; set; }
        int NumParc_pfg { get; set; }
        int NumParcGer_pfg { get; set; }
        int cliente { get; set; }
        string descCliente { get; set; }
        DateTime Competencia_pfg { get; set; }
        string Tipo_pfg { get; set; }
        DateTime DataVcto_pfg { get; set; }
        decimal ValorParc_pfg { get; set; }
        DateTime DataCad_pfg { get; set; }
        DateTime DataCalc_pfg { get; set; }
        string UsrCad_pfg { get; set; }
        /// <summary>
        /// Valor_Prc and the unsuffixed Valor decimals are separate members from ValorParc_pfg and
        /// ValorFinAtual_pfg; the interface keeps no relation between them.
        /// </summary>
        decimal Valor_Prc { get; set; }
        decimal ValorFinAtual_pfg { get; set; }
        decimal ValorReaj { get; set; }
        decimal ValorCorrecao { get; set; }
        decimal ValorJurosAtr { get; set; }
        decimal ValorCorrecaoAtr { get; set; }
    }
}
