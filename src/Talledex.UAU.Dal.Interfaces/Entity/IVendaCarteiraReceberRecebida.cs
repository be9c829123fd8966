/*
 * Declares VendaCarteiraReceberRecebida rows, keyed by Id_vcr. Each row names one installment by
 * company, site, sale number, type, NumParc_vcr and NumParcGer_vcr, with accounting and reversal
 * dates and an Excluida_vcr flag with its user and type. Cap strings are grouped with amounts for
 * principal, interest, correction, fines, discounts and fees. It requires ICloneable, so
 * implementers must supply Clone.
 */
using Talledex.UAU.Dal.Dapper.Attributes;
using Talledex.UAU.Dal.Entity;
using System;

namespace Talledex.UAU.Dal.Interfaces.Entity
{
    [TableAttribute("VendaCarteiraReceberRecebida")]
    public interface IVendaCarteiraReceberRecebida : IDataBase, ICloneable
    {
        [KeyAttribute]
        int Id_vcr { get; set; }
        int Idvc_vcr { get; set; }
        bool Excluida_vcr { get; set; }
        short Empresa_vcr { get; set; }
        string Obra_vcr { get; set; }
        int NumVend_vcr { get; set; }
        string Tipo_vcr { get; set; }
        int NumParc_vcr { get; set; }
        int NumParcGer_vcr { get; set; }
        DateTime DataContabil_vcr { get; set; }
        /// <summary>
        /// DataEstorno_vcr is nullable while DataContabil_vcr is not, so only the reversal date may
        /// be left unset.
        /// </summary>
        DateTime? DataEstorno_vcr { get; set; }
        /// <summary>
        /// Each Cap string is declared just before the amount it is grouped with, such as
        /// CapJuros_vcr before VlJurosParc_vcr. CapRepasse_vcr through CapDescontoCondicional_vcr
        /// have no amount property here.
        /// </summary>
        string Cap_vcr { get; set; }
        int? PadraoCobrancaOriginal_vcr { get; set; }
        string UsrCad_vcr { get; set; }
        DateTime DataCad_vcr { get; set; }
        string UsrExclusao_vcr { get; set; }
        /// <summary>
        /// TipoExclusao_vcr is byte?, so null and every code from 0 to 255 are possible values.
        /// </summary>
        byte? TipoExclusao_vcr { get; set; }
        decimal? Valor_vcr { get; set; }
        /// <summary>
        /// Amounts mix decimal? and decimal, and a lifted sum is null if any operand is null. For
        /// example, Valor_vcr null plus VlJurosParc_vcr 10 gives null, so use ?? 0m when totalling.
        /// </summary>
        decimal ValorPrincipalPrice_vcr { get; set; }
        string CapJuros_vcr { get; set; }
        decimal? VlJurosParc_vcr { get; set; }
        decimal ValorJurosPrice_vcr { get; set; }
        decimal VlJurosParcEmb_vcr { get; set; }
        string CapCorrecao_vcr { get; set; }
        decimal? VlCorrecao_vcr { get; set; }
        decimal? VlCorrecaoEmb_vcr { get; set; }
        string CapMulta_vcr { get; set; }
        decimal? VlMulta_vcr { get; set; }
        string CapJurosAtr_vcr { get; set; }
        decimal? VlJuros_vcr { get; set; }
        string CapCorrecaoAtr_vcr { get; set; }
        decimal VlCorrecaoAtr_vcr { get; set; }
        string CapDescontoAntec_vcr { get; set; }
        decimal VlrDescAdiant_vcr { get; set; }
        string CapTaxaBol_vcr { get; set; }
        decimal VlTaxaBol_vcr { get; set; }
        string CapDescontoCusta_vcr { get; set; }
        decimal ValDescontoCusta_vcr { get; set; }
        decimal ValDescontoImposto_vcr { get; set; }
        string CapRepasse_vcr { get; set; }
        string CapAcrescimo_vcr { get; set; }
        string CapDesconto_vcr { get; set; }
        string CapDescontoCondicional_vcr { get; set; }
        DateTime Data_vcr { get; set; }
        /// <summary>
        /// StatusEnvioParcelaFidc_vcr is a plain string, so null, empty and any text are all
        /// possible.
        /// </summary>
        string StatusEnvioParcelaFidc_vcr { get; set; }
    }
}
