/*
 * Declares a record keyed by Id_vcr that carries a sale reference (Empresa_vcr, Obra_vcr,
 * NumVend_vcr), the numbers NumParc_vcr and NumParcGer_vcr, dates, deletion fields and amounts.
 * Most amounts are paired with a text Cap*_vcr column. Amount types are mixed between nullable
 * decimal and plain decimal, so null needs handling only on some of them.
 */
using Talledex.UAU.Dal.Dapper.Attributes;
using System;

namespace Talledex.UAU.Dal.Interfaces.Dto
{
    public interface IVendaCarteiraReceberRecebidaFiltro : IDataBase
    {
        [Key]
        int Id_vcr { get; set; }
        int Idvc_vcr { get; set; }
        /// <summary>
        /// Deletion state is spread over the bool Excluida_vcr, the text UsrExclusao_vcr and the
        /// nullable byte TipoExclusao_vcr, which may be null.
        /// </summary>
        bool Excluida_vcr { get; set; }
        short Empresa_vcr { get; set; }
        string Obra_vcr { get; set; }
        int NumVend_vcr { get; set; }
        string Tipo_vcr { get; set; }
        int NumParc_vcr { get; set; }
        int NumParcGer_vcr { get; set; }
        DateTime DataContabil_vcr { get; set; }
        /// <summary>
        /// DataEstorno_vcr is nullable, while DataContabil_vcr and DataCad_vcr are not, so only
        /// DataEstorno_vcr can be absent.
        /// </summary>
        DateTime? DataEstorno_vcr { get; set; }
        string Cap_vcr { get; set; }
        int? PadraoCobrancaOriginal_vcr { get; set; }
        string UsrCad_vcr { get; set; }
        DateTime DataCad_vcr { get; set; }
        string UsrExclusao_vcr { get; set; }
        byte? TipoExclusao_vcr { get; set; }
        /// <summary>
        /// Valor_vcr, VlJurosParc_vcr, VlCorrecao_vcr, VlCorrecaoEmb_vcr, VlMulta_vcr and
        /// VlJuros_vcr are decimal?, and adding null to a decimal? yields null. For example, 10m +
        /// (decimal?)null gives null, so totals need null handled first.
        /// </summary>
        decimal? Valor_vcr { get; set; }
        Decimal ValorPrincipalPrice_vcr { get; set; }
        string CapJuros_vcr { get; set; }
        decimal? VlJurosParc_vcr { get; set; }
        Decimal ValorJurosPrice_vcr { get; set; }//Valor Principal Real - Valor Principal Price em caso de pagamento de parcelas de venda Tabela Price
        Decimal VlJurosParcEmb_vcr { get; set; }
        string CapCorrecao_vcr { get; set; }
        decimal? VlCorrecao_vcr { get; set; }
        decimal? VlCorrecaoEmb_vcr { get; set; }
        string CapMulta_vcr { get; set; }
        decimal? VlMulta_vcr { get; set; }
        string CapJurosAtr_vcr { get; set; }
        decimal? VlJuros_vcr { get; set; }
        string CapCorrecaoAtr_vcr { get; set; }
        /// <summary>
        /// From here the amounts are plain decimal, so an unset value reads as 0 rather than null.
        /// </summary>
        decimal VlCorrecaoAtr_vcr { get; set; }
        string CapDescontoAntec_vcr { get; set; }
        decimal VlrDescAdiant_vcr { get; set; }
        string CapTaxaBol_vcr { get; set; }
        decimal VlTaxaBol_vcr { get; set; }
        string CapDescontoCusta_vcr { get; set; }
        decimal ValDescontoCusta_vcr { get; set; }
        decimal ValDescontoImposto_vcr { get; set; }
        /// <summary>
        /// CapRepasse_vcr, CapAcrescimo_vcr, CapDesconto_vcr and CapDescontoCondicional_vcr have no
        /// paired value member in this interface.
        /// </summary>
        string CapRepasse_vcr { get; set; }
        string CapAcrescimo_vcr { get; set; }
        string CapDesconto_vcr { get; set; }
        string CapDescontoCondicional_vcr { get; set; }
        DateTime Data_vcr { get; set; }
        /// <summary>
        /// VcpfStatus lacks the _vcr suffix that every other member carries.
        /// </summary>
        string VcpfStatus { get; set; }
        string StatusEnvioParcelaFidc_vcr { get; set; }
    }
}
