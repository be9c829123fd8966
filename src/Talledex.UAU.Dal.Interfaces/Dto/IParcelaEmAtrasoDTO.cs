/*
 * Declares a flat property interface for one installment record with a DiasDeAtraso count. It
 * combines company, work and sale keys, person data, an _spc group with DataCad/UsrCad and
 * DataBaixa/UsrBaixa pairs, the installment's own _Prc columns, and a block of calculated Val
 * amounts. It has no methods and, unlike many interfaces here, does not extend IDataBase.
 */
using System;

namespace Talledex.UAU.Dal.Interfaces.Dto
{
    public interface IParcelaEmAtrasoDTO
    {
        /// <summary>
        /// Resumo -Interno
        /// </summary>
        string Acao { get; set; }

        /// <summary>
        /// Empresa_prc is short, so company codes above 32767 that the int members of other
        /// interfaces can hold do not fit here.
        /// </summary>
        short Empresa_prc { get; set; }

        string Obra_Prc { get; set; }

        int NumVend_prc { get; set; }

        int Cliente_CVen { get; set; }

        /// <summary>
        /// Resumo -Interno
        /// </summary>
        string Nome_pes { get; set; }

        /// <summary>
        /// Resumo - Interno
        /// </summary>
        DateTime DataNascimento { get; set; }

        /// <summary>
        /// Resumo - Interno
        /// </summary>
        int Tipo_Cven { get; set; }

        /// <summary>
        /// Data_Prc, like Data_Ven and DataNascimento, is a non-nullable DateTime and cannot carry
        /// null.
        /// </summary>
        DateTime Data_Prc { get; set; }
        /// <summary>
        /// Resumo - Interno
        /// </summary>
        int DiasDeAtraso { get; set; }

        /// <summary>
        /// Resumo -Interno
        /// </summary>
        double Valor_Prc { get; set; }

        /// <summary>
        /// Resumo -Interno
        /// </summary>
        double ValParcela_crc { get; set; }

        string Tipo_Prc { get; set; }

        /// <summary>
        /// Resumo -Interno
        /// </summary>
        string DescricaoTipoPrc { get; set; }

        /// <summary>
        /// Resumo -Interno
        /// </summary>
        int NumParc_Prc { get; set; }

        /// <summary>
        /// Resumo -Interno
        /// </summary>
        int NumParcGer_Prc { get; set; }

        /// <summary>
        /// Resumo -Interno
        /// </summary>
        DateTime Data_Ven { get; set; }

        /// <summary>
        /// Resumo -Interno
        /// </summary>
        string Desc_emp { get; set; }

        /// <summary>
        /// Resumo -Interno
        /// </summary>
        string Descr_obr { get; set; }

        /// <summary>
        /// DataCad_spc and DataBaixa_spc are nullable, so either can be absent on its own; the
        /// interface does not require UsrCad_spc or UsrBaixa_spc to be set when its date is.
        /// </summary>
        DateTime? DataCad_spc { get; set; }

        string UsrCad_spc { get; set; }

        DateTime? DataBaixa_spc { get; set; }

        string UsrBaixa_spc { get; set; }

        int Num_spc { get; set; }

        /// <summary>
        /// Status_spc is the only sbyte, so its range is -128 to 127 and, unlike the byte members,
        /// it can hold negative values.
        /// </summary>
        sbyte Status_spc { get; set; }

        string StatusCobranca_Ven { get; set; }

        string StatusCbr_Prc { get; set; }

        string Chave { get; set; }

        byte NovoIdContrato_spc { get; set; }

        byte? Status_Prc { get; set; }

        byte? EmBanco_Prc { get; set; }

        /// <summary>
        /// Origem_Prc is int? here but int in IParcelaCorrecaoDeFinanciamentoDto, so copying into
        /// that interface must decide what a null becomes.
        /// </summary>
        int? Origem_Prc { get; set; }

        int Cliente_Prc { get; set; }

        DateTime? DataPror_Prc { get; set; }

        /// <summary>
        /// JurosParc_Prc and PorcSegJuros_prc are double? here but decimal? in
        /// IParcelaCorrecaoDeFinanciamentoDto, so converting in either direction needs an explicit
        /// cast.
        /// </summary>
        double? JurosParc_Prc { get; set; }

        string ComoParc_Prc { get; set; }

        string IdxReaj_Prc { get; set; }

        /// <summary>
        /// AmortParc_Prc, BegEndParc_Prc and OrigemCusta_prc are byte? here but byte in
        /// IParcelaCorrecaoDeFinanciamentoDto, so mapping between them needs a choice for null.
        /// </summary>
        byte? AmortParc_Prc { get; set; }

        byte? BegEndParc_Prc { get; set; }

        DateTime? DtIdxParc_Prc { get; set; }

        /// <summary>
        /// DtJurParc_Prc is non-nullable here but nullable in IParcelaCorrecaoDeFinanciamentoDto,
        /// and DtParc_Prc is the reverse, so a null on one side has no direct counterpart on the
        /// other.
        /// </summary>
        DateTime DtJurParc_Prc { get; set; }

        string Cap_Prc { get; set; }

        /// <summary>
        /// TotParc_Prc, GrupoIdx_Prc and GrupoParc_Prc are short-based here but int in
        /// IParcelaCorrecaoDeFinanciamentoDto, so copying from there narrows the range to 32767.
        /// </summary>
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

        byte CobrarMulta_prc { get; set; }

        byte CobrarJurosAtr_prc { get; set; }

        byte CobrarTxAdm_prc { get; set; }

        byte CobrarImposto_prc { get; set; }

        byte CobrarCorrecao_prc { get; set; }

        byte CobrarCPMF_prc { get; set; }

        byte RepassarLocador_prc { get; set; }

        /// <summary>
        /// ValDescontoCusta_prc and ValDescontoImposto_prc are separate members from
        /// ValDescontoCusta and ValDescImposto in the calculated block below; the interface does
        /// not keep them in step.
        /// </summary>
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

        /// <summary>
        /// CarenciaAtraso_prc, CarenciaAtrasoCorrecao_prc and CobrarJurosProRata_prc are short,
        /// CobrarJurosProRataPrimeiroMes_prc is bool and the other Cobrar members are byte, so
        /// copying each from the int or byte versions elsewhere needs its own conversion.
        /// </summary>
        short CarenciaAtraso_prc { get; set; }

        short CarenciaAtrasoCorrecao_prc { get; set; }

        short CobrarJurosProRata_prc { get; set; }

        byte? TipoSeguro_prc { get; set; }

        bool CobrarJurosProRataPrimeiroMes_prc { get; set; }

        string CapDescontoCondicional_prc { get; set; }

        int NumMdrPreferencial_prc { get; set; }

        double ValorPago { get; set; }

        int Cod_pes { get; set; }

        short EnviadoPara_spc { get; set; }

        double PorcRecebida { get; set; }

        byte ReceberRecebida { get; set; }

        byte EhParte { get; set; }

        int RegraUtilizada { get; set; }

        int IdControle { get; set; }

        /// <summary>
        /// These Val members match the dbl-prefixed amounts of IParcelaCalculada by name without
        /// the prefix, all as double, so they copy across with no conversion; dblValorParcela is
        /// the one with no same-named member here.
        /// </summary>
        double DistDescAntecipAVP { get; set; }

        double ValCorrecao { get; set; }

        double ValCorrecaoAtr { get; set; }

        double ValCorrecaoEmb { get; set; }

        double ValCorrecaoNObrig { get; set; }

        double ValDescAdiantamento { get; set; }

        double ValDescImposto { get; set; }

        double ValDescontoCusta { get; set; }

        double ValIndice { get; set; }

        double ValJuroAtraso { get; set; }

        double ValJurosAtrResiduo { get; set; }

        double ValJurosParcela { get; set; }

        double ValJurosReal { get; set; }

        double ValMulta { get; set; }

        double ValMultaResiduo { get; set; }

        double ValPrincParcela { get; set; }

        double ValPrincReal { get; set; }

        double ValResiduo { get; set; }

        double ValTaxaBoleto { get; set; }

        double ValTxCorrecao { get; set; }

        double ValTxCorrecaoAtr { get; set; }

        double ValTxCorrecaoEmb { get; set; }

        double ValTxCorrecaoNObrig { get; set; }

        double ValTxJuroAtra { get; set; }

        double ValTxJuros { get; set; }

        double ValTxMulta { get; set; }

        /// <summary>
        /// Resumo -Interno
        /// </summary>
        int Produto_Itv { get; set; }

        /// <summary>
        /// Resumo -Interno
        /// </summary>
        string CategPessoa { get; set; }

        int CategProduto { get; set; }

        /// <summary>
        /// Funcionario_Pes, Cliente_pes and Fornecedor_pes are independent bytes, so the interface
        /// allows more than one of them to be non-zero at once.
        /// </summary>
        byte Funcionario_Pes { get; set; }

        byte Cliente_pes { get; set; }

        byte Fornecedor_pes { get; set; }
    }
}
