/*
 * Models for financing correction. A sale row carries financed amounts. Installment parameters
 * keep their on/off options as bytes. An update request holds the same options as text and
 * nullable values, so unset fields can be told apart. The file also defines code/description
 * lookups, generated-installment rows and the generation configuration. Money is decimal here,
 * unlike the double amounts elsewhere.
 */
using System;

namespace Talledex.UAU.ContratosVendas.AppServices.CorrecaoDeFinanciamento.Interfaces
{
    /// <summary>
    /// Sale row for parametrization. Only the signature date is nullable, and the update state is
    /// text.
    /// </summary>
    public interface IParametrizacaoModel
    {
        short empresa { get; set; }
        String descEmpresa { get; set; }
        String obra { get; set; }
        String descObra { get; set; }
        int numvenda { get; set; }
        int cliente { get; set; }
        String descCliente { get; set; }
        DateTime dataVenda { get; set; }
        String atualizado { get; set; }
        DateTime? dataAssinatura { get; set; }
        decimal valorFinanciado { get; set; }
        decimal valorPreFinanciado { get; set; }
    }

    /// <summary>
    /// Parameters of one installment type for a sale. IDHistorico is nullable, and the second
    /// interest date and value are both optional.
    /// </summary>
    public interface IParametrosModel
    {
        int? IDHistorico { get; set; }
        String tipoParc { get; set; }
        int numParc { get; set; }
        decimal valorParc { get; set; }
        decimal jurosParc { get; set; }
        String frequencia { get; set; }
        String reajuste { get; set; }
        byte amortizacao { get; set; }
        byte BegEnd { get; set; }
        DateTime dataParc { get; set; }
        DateTime dataPrimeiroJuros { get; set; }
        DateTime dataReajuste { get; set; }
        DateTime? dataSegundoJuros { get; set; }
        decimal? valorSegundoJuros { get; set; }
        int diasCarenciaMulta { get; set; }
        int diasCarenciaCorrecao { get; set; }
        byte cobrarJurosProRata { get; set; }
        byte cobrarJurosProRataPrimeiroMes { get; set; }
        byte CobrarCorrecao_pvf { get; set; }
        byte CobrarJurosAtr_pvf { get; set; }
        byte DtJurosComJuros_pvf { get; set; }
        byte CobrarMulta_pvf { get; set; }
    }

    /// <summary>
    /// Bulk update request. The sale list is one string, and every numeric option is nullable, so a
    /// null can stand for "leave unchanged" only if the implementing service treats it that way.
    /// </summary>
    public interface IAtualizarParametrosModel
    {
        String ListaVendas { get; set; }
        String CodigoParcela { get; set; }
        decimal? JurosParc { get; set; }
        decimal? PorcSegJuros { get; set; }
        DateTime DtIdxParc { get; set; }
        String IdxReaj { get; set; }
        String CobrarCorrecao { get; set; }
        String CobrarJurosAtraso { get; set; }
        String CobrarJurosProRata { get; set; }
        String CobrarJurosProRataPrimeiroMes { get; set; }
        String DtJurosComJuros { get; set; }
        String CobrarMulta { get; set; }
        int? CarenciaAtraso { get; set; }
        int? CarenciaAtrasoCorrecao { get; set; }
        byte? AmortParc { get; set; }
        byte? BegEnd { get; set; }
    }

    public interface IIndicesModel
    {
        String Cod_idx { get; set; }
        String Descr_idx { get; set; }
    }

    /// <summary>
    /// Installment-type lookup with a text code, unlike the two int-coded lookups below.
    /// </summary>
    public interface ITiposParcelasModel
    {
        String codigo { get; set; }
        String descricao { get; set; }
    }

    /// <summary>
    /// Generated financing installment with its keys, competence and due dates, registration data
    /// and several decimal value breakdowns.
    /// </summary>
    public interface IParcelasFinanciamentoGeradasModel
    {
        short Empresa_pfg { get; set; }
        String descEmpresa { get; set; }
        String Obra_pfg { get; set; }
        String descObra { get; set; }
        int NumVend_pfg { get; set; }
        int NumParc_pfg { get; set; }
        int NumParcGer_pfg { get; set; }
        int cliente { get; set; }
        String descCliente { get; set; }
        DateTime Competencia_pfg { get; set; }
        String Tipo_pfg { get; set; }
        DateTime DataVcto_pfg { get; set; }
        decimal ValorParc_pfg { get; set; }
        DateTime DataCad_pfg { get; set; }
        DateTime DataCalc_pfg { get; set; }
        String UsrCad_pfg { get; set; }
        decimal Valor_Prc { get; set; }
        decimal ValorReaj { get; set; }
        decimal ValorFinAtual_pfg { get; set; }
        decimal ValorCorrecao { get; set; }
        decimal ValorJurosAtr { get; set; }
        decimal ValorCorrecaoAtr { get; set; }
    }

    /// <summary>
    /// Generation configuration. It refers to one cost-type model and a list of collection-status
    /// models, so implementers must supply those types.
    /// </summary>
    public interface IConfiguracaoGeracaoModel
    {
        int NumParam_ppf { get; set; }
        ICustasTipoModel TipoCusta { get; set; }
        int DiaVencimento_ppf { get; set; }
        DateTime Competencia_ppf { get; set; }
        byte PadraoCobrancaObra_ppf { get; set; }
        System.Collections.Generic.List<IStatusCobrancaModel> StatusCobranca { get; set; }
    }

    /// <summary>
    /// Same shape as IStatusCobrancaModel below: an int code and a description.
    /// </summary>
    public interface ICustasTipoModel
    {
        int codigo { get; set; }
        string descricao { get; set; }
    }

    public interface IStatusCobrancaModel
    {
        int codigo { get; set; }
        string descricao { get; set; }

    }
}
