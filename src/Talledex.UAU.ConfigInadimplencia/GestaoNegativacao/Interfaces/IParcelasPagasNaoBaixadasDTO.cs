/*
 * Describes one installment row as a flat set of read-write properties with no logic. It carries
 * sale and project keys, customer details, due and paid amounts, settings for each charge
 * component, and the group of _spc fields with dates, users, a number and a status. Nullable types
 * mark the columns that may have no value. Any rule about ranges or consistency between fields
 * belongs to whatever fills or reads the object.
 */
using System;
using Newtonsoft.Json;

namespace Talledex.UAU.ConfigInadimplencia.GestaoNegativacao.Interfaces
{
    public interface IParcelasPagasNaoBaixadasDTO
    {
        short Empresa_prc { get; set; }
        string Obra_Prc { get; set; }
        int NumVend_prc { get; set; }
        string Cliente_CVen { get; set; }
        string Nome_pes { get; set; }
        string Tipo_Cven { get; set; }
        DateTime Data_Prc { get; set; }
        /// <summary>
        /// The delay is held as a string, not a number, so it has to be parsed before it can be
        /// compared or used in arithmetic.
        /// </summary>
        string DiasDeAtraso { get; set; }
        /// <summary>
        /// This is a double, like ValorPago, so comparing the due and paid amounts is a
        /// floating-point comparison and can be thrown off by rounding.
        /// </summary>
        double Valor_Prc { get; set; }
        string Tipo_Prc { get; set; }
        int NumParc_Prc { get; set; }
        int NumParcGer_Prc { get; set; }
        DateTime Data_Ven { get; set; }
        string Desc_emp { get; set; }
        string Descr_obr { get; set; }
        /// <summary>
        /// The _spc dates are nullable, so readers must check for a value before they use them.
        /// </summary>
        DateTime? DataCad_spc { get; set; }
        string UsrCad_spc { get; set; }
        DateTime? DataBaixa_spc { get; set; }
        string UsrBaixa_spc { get; set; }
        string Num_spc { get; set; }
        string Status_spc { get; set; }
        string StatusCobranca_Ven { get; set; }
        string StatusCbr_Prc { get; set; }
        /// <summary>
        /// This is a single string; nothing in the contract says how it is built from the row's
        /// other fields.
        /// </summary>
        string Chave { get; set; }
        string NovoIdContrato_spc { get; set; }
        byte? Status_Prc { get; set; }
        byte? EmBanco_Prc { get; set; }
        int? Origem_Prc { get; set; }
        int? Cliente_Prc { get; set; }
        DateTime? DataPror_Prc { get; set; }
        double? JurosParc_Prc { get; set; }
        string ComoParc_Prc { get; set; }
        string IdxReaj_Prc { get; set; }
        byte? AmortParc_Prc { get; set; }
        byte? BegEndParc_Prc { get; set; }
        DateTime? DtIdxParc_Prc { get; set; }
        /// <summary>
        /// This date is not nullable, although most of the other date fields near it are.
        /// </summary>
        DateTime DtJurParc_Prc { get; set; }
        string Cap_Prc { get; set; }
        short? TotParc_Prc { get; set; }
        DateTime? DtParc_Prc { get; set; }
        double? ValorResiduo_Prc { get; set; }
        short GrupoIdx_Prc { get; set; }
        short GrupoParc_Prc { get; set; }
        string CapCorrecaoAtr_Prc { get; set; }
        string CapJuros_Prc { get; set; }
        string CapCorrecao_Prc { get; set; }
        string CapMulta_Prc { get; set; }
        string CapJurosAtr_Prc { get; set; }
        string CapAcrescimo_Prc { get; set; }
        string CapDesconto_Prc { get; set; }
        byte? Anexos_Prc { get; set; }
        string CapDescontoAntec_Prc { get; set; }
        string CapTaxaBol_prc { get; set; }
        double ValorTaxaBol_prc { get; set; }
        int? NumCtp_prc { get; set; }
        byte? OrigemCusta_prc { get; set; }
        /// <summary>
        /// These Cobrar and Repassar members are bytes rather than bools, so the type itself allows
        /// any value from 0 to 255.
        /// </summary>
        byte CobrarMulta_prc { get; set; }
        byte CobrarJurosAtr_prc { get; set; }
        byte CobrarTxAdm_prc { get; set; }
        byte CobrarImposto_prc { get; set; }
        byte CobrarCorrecao_prc { get; set; }
        byte CobrarCPMF_prc { get; set; }
        byte RepassarLocador_prc { get; set; }
        double ValDescontoCusta_prc { get; set; }
        string CapDescontoCusta_prc { get; set; }
        double ValDescontoImposto_prc { get; set; }
        short TotParcGrupo_prc { get; set; }
        DateTime DataCad_Prc { get; set; }
        byte DtJurosComJuros_Prc { get; set; }
        string Obs_Prc { get; set; }
        DateTime? DataIniPeriodoAluguel_prc { get; set; }
        string CapRepasse_Prc { get; set; }
        short? NumeroBanco_prc { get; set; }
        string ContaBanco_prc { get; set; }
        int? NumPcb_prc { get; set; }
        DateTime? DataSegJuros_prc { get; set; }
        double? PorcSegJuros_prc { get; set; }
        short CarenciaAtraso_prc { get; set; }
        short CarenciaAtrasoCorrecao_prc { get; set; }
        short CobrarJurosProRata_prc { get; set; }
        byte? TipoSeguro_prc { get; set; }
        bool CobrarJurosProRataPrimeiroMes_prc { get; set; }
        string CapDescontoCondicional_prc { get; set; }
        int NumMdrPreferencial_prc { get; set; }
        double ValorPago { get; set; }
        int Cod_pes { get; set; }
        /// <summary>
        /// Int16 is the same type as short, but it is wider than the byte EnviadoPara in
        /// IFiltroNegativacaoDTO.
        /// </summary>
        Int16 EnviadoPara_spc { get; set; }
    }
}
