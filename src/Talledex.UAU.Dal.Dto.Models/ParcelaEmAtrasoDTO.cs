/*
 * Gathers one installment row: the _Prc installment columns, the _spc entries, the person fields,
 * and a breakdown of Val* amounts. The class holds data only. No property is computed, checked or
 * kept in step with another, so DiasDeAtraso, ValorPago and the Val* parts are whatever the loader
 * assigned. Nullable types let a value stay absent. Non-nullable DateTime and numeric fields read
 * as DateTime.MinValue or 0 when unset.
 */
using System;
using Talledex.UAU.Dal.Interfaces.Dto;
using Talledex.UAU.Dal.Interfaces.Views;

namespace Talledex.UAU.Dal.Dto.Models
{
    public class ParcelaEmAtrasoDTO : IParcelaEmAtrasoDTO 
    {
        /// <summary>
        /// Acao and Chave are free strings. Nothing here restricts their values or derives Chave
        /// from the numeric keys.
        /// </summary>
        public String Acao { get; set; }
        public short Empresa_prc { get; set; }
        public String Obra_Prc { get; set; }
        public Int32 NumVend_prc { get; set; }
        public Int32 Cliente_CVen { get; set; }
        public String Nome_pes { get; set; }
        /// <summary>
        /// This date is non-nullable, so an unset value shows DateTime.MinValue rather than null.
        /// </summary>
        public DateTime DataNascimento { get; set; }
        public Int32 Tipo_Cven { get; set; }
        public DateTime Data_Prc { get; set; }
        /// <summary>
        /// DiasDeAtraso is stored, not computed from Data_Prc, so it does not change as time passes
        /// after the object is filled.
        /// </summary>
        public Int32 DiasDeAtraso { get; set; }
        public Double Valor_Prc { get; set; }
        public Double ValParcela_crc { get; set; }
        public String Tipo_Prc { get; set; }
        public String DescricaoTipoPrc { get; set; }
        public Int32 NumParc_Prc { get; set; }
        public Int32 NumParcGer_Prc { get; set; }
        public DateTime Data_Ven { get; set; }
        public String Desc_emp { get; set; }
        public String Descr_obr { get; set; }
        /// <summary>
        /// The spc registration and clearance dates are nullable, so a missing date stays null.
        /// Their user strings are not tied to those dates by any check here.
        /// </summary>
        public DateTime? DataCad_spc { get; set; }
        public String UsrCad_spc { get; set; }
        public DateTime? DataBaixa_spc { get; set; }
        public String UsrBaixa_spc { get; set; }
        public Int32 Num_spc { get; set; }
        /// <summary>
        /// Status_spc is a signed sbyte holding -128 to 127, unlike the unsigned byte flags
        /// elsewhere in the class.
        /// </summary>
        public sbyte Status_spc { get; set; }
        public String StatusCobranca_Ven { get; set; }
        public String StatusCbr_Prc { get; set; }
        public String Chave { get; set; }
        public byte NovoIdContrato_spc { get; set; }

        /// <summary>
        /// From here to NumMdrPreferencial_prc the properties follow the _Prc columns. The nullable
        /// ones keep an absent value distinct from 0, while the non-nullable ones collapse it to 0,
        /// false or DateTime.MinValue.
        /// </summary>
        public byte? Status_Prc { get; set; }
        public byte? EmBanco_Prc { get; set; }
        public int? Origem_Prc { get; set; }
        public int Cliente_Prc { get; set; }
        public DateTime? DataPror_Prc { get; set; }
        public double? JurosParc_Prc { get; set; }
        public string ComoParc_Prc { get; set; }
        public string IdxReaj_Prc { get; set; }
        public byte? AmortParc_Prc { get; set; }
        public byte? BegEndParc_Prc { get; set; }
        public DateTime? DtIdxParc_Prc { get; set; }
        /// <summary>
        /// Unlike the neighboring DtIdxParc_Prc and DtParc_Prc, DtJurParc_Prc is non-nullable and
        /// reads DateTime.MinValue when unset.
        /// </summary>
        public DateTime DtJurParc_Prc { get; set; }
        public string Cap_Prc { get; set; }
        public short? TotParc_Prc { get; set; }
        public DateTime? DtParc_Prc { get; set; }
        public double? ValorResiduo_Prc { get; set; }
        public short GrupoIdx_Prc { get; set; }
        public short GrupoParc_Prc { get; set; }
        public string CapCorrecaoAtr_Prc { get; set; }
        public string CapJuros_Prc { get; set; }
        public string CapCorrecao_Prc { get; set; }
        public string CapMulta_Prc { get; set; }
        public string CapJurosAtr_Prc { get; set; }
        public string CapAcrescimo_Prc { get; set; }
        public string CapDesconto_Prc { get; set; }
        public byte? Anexos_Prc { get; set; }
        public string CapDescontoAntec_Prc { get; set; }
        public string CapTaxaBol_prc { get; set; }
        public double ValorTaxaBol_prc { get; set; }
        public int? NumCtp_prc { get; set; }
        public byte? OrigemCusta_prc { get; set; }
        /// <summary>
        /// The Cobrar* members are byte flags, not bool. Any value from 0 to 255 fits, and nothing
        /// here limits them to 0 and 1.
        /// </summary>
        public byte CobrarMulta_prc { get; set; }
        public byte CobrarJurosAtr_prc { get; set; }
        public byte CobrarTxAdm_prc { get; set; }
        public byte CobrarImposto_prc { get; set; }
        public byte CobrarCorrecao_prc { get; set; }
        public byte CobrarCPMF_prc { get; set; }
        public byte RepassarLocador_prc { get; set; }
        public double ValDescontoCusta_prc { get; set; }
        public string CapDescontoCusta_prc { get; set; }
        public double ValDescontoImposto_prc { get; set; }
        public short TotParcGrupo_prc { get; set; }
        public DateTime DataCad_Prc { get; set; }
        public byte DtJurosComJuros_Prc { get; set; }
        public string Obs_Prc { get; set; }
        public DateTime? DataIniPeriodoAluguel_prc { get; set; }
        public string CapRepasse_Prc { get; set; }
        public short? NumeroBanco_prc { get; set; }
        public string ContaBanco_prc { get; set; }
        public int? NumPcb_prc { get; set; }
        public DateTime? DataSegJuros_prc { get; set; }
        public double? PorcSegJuros_prc { get; set; }
        public short CarenciaAtraso_prc { get; set; }
        public short CarenciaAtrasoCorrecao_prc { get; set; }
        public short CobrarJurosProRata_prc { get; set; }
        public byte? TipoSeguro_prc { get; set; }
        /// <summary>
        /// This is the only bool flag among the _prc members, so its unset value is false rather
        /// than 0.
        /// </summary>
        public bool CobrarJurosProRataPrimeiroMes_prc { get; set; }
        public string CapDescontoCondicional_prc { get; set; }
        public int NumMdrPreferencial_prc { get; set; }

        /// <summary>
        /// From ValorPago on, the amounts are plain doubles set by whoever fills the object. None
        /// is summed or cross-checked here, so ValorPago need not equal the Val* parts.
        /// </summary>
        public double ValorPago { get; set; }
        public int Cod_pes { get; set; }
        public short EnviadoPara_spc { get; set; }
        /// <summary>
        /// PorcRecebida carries no range check, so its scale is set entirely by the code that fills
        /// it.
        /// </summary>
        public double PorcRecebida { get; set; }
        public byte ReceberRecebida { get; set; }
        public byte EhParte { get; set; }
        public int RegraUtilizada { get; set; }
        public int IdControle { get; set; }
        public double DistDescAntecipAVP { get; set; }
        public double ValCorrecao { get; set; }
        public double ValCorrecaoAtr { get; set; }
        public double ValCorrecaoEmb { get; set; }
        public double ValCorrecaoNObrig { get; set; }
        public double ValDescAdiantamento { get; set; }
        public double ValDescImposto { get; set; }
        public double ValDescontoCusta { get; set; }
        public double ValIndice { get; set; }
        public double ValJuroAtraso { get; set; }
        public double ValJurosAtrResiduo { get; set; }
        public double ValJurosParcela { get; set; }
        public double ValJurosReal { get; set; }
        public double ValMulta { get; set; }
        public double ValMultaResiduo { get; set; }
        public double ValPrincParcela { get; set; }
        public double ValPrincReal { get; set; }
        public double ValResiduo { get; set; }
        public double ValTaxaBoleto { get; set; }
        public double ValTxCorrecao { get; set; }
        public double ValTxCorrecaoAtr { get; set; }
        public double ValTxCorrecaoEmb { get; set; }
        public double ValTxCorrecaoNObrig { get; set; }
        public double ValTxJuroAtra { get; set; }
        public double ValTxJuros { get; set; }
        public double ValTxMulta { get; set; }
        /// <summary>
        /// Funcionario_Pes, Cliente_pes and Fornecedor_pes are independent byte flags, so one row
        /// can have more than one of them set.
        /// </summary>
        public Int32 Produto_Itv { get; set; }
        public string CategPessoa { get; set; }
        public int CategProduto { get; set; }
        public byte Funcionario_Pes { get; set; }
        public byte Cliente_pes { get; set; }
        public byte Fornecedor_pes { get; set; }
    }
}
