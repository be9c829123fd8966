/*
 * Declares services for querying received installments and their filter lists, the sale header and
 * the items of a sale, each returning an array of a DTO type the caller chooses under an interface
 * constraint. IContasRecebidas runs the main query and supplies the people, invoice and
 * installment-type lookups that feed its filters, while IDadosVenda and IItensVenda each take a
 * company, obra and sale number. The DTO interfaces fix the shape of each row.
 */
using System;

namespace Talledex.UAU.ContratosVendas.Interfaces.ContasRecebidas
{
    /// <summary>
    /// Only ConsultarContasRecebidas takes arguments; the three filter lookups take none, so a
    /// caller cannot narrow them through this interface.
    /// </summary>
    public interface IContasRecebidas
    {
        /// <summary>
        /// Every filter, dates included, is passed as a string, with obras, view, invoice parts,
        /// installment types and client all given as text; only option is an int, and the signature
        /// does not restrict its values.
        /// </summary>
        T[] ConsultarContasRecebidas<T>(string dataInicial, string dataFinal, string usrLogin, string strObrasEscolhidas, string strVisao,
                               string notaEmpresa, string notaObra, string notaVenda, string notaNum, string strTipoParcelas,
                               string strCliente, int option) where T : class, IDtoContasRecebidas;

        T[] ConsultarPessoas<T>() where T : class, IDtoFiltroPessoas;

        T[] ConsultarNotasFiscais<T>() where T : class, IDtoFiltroNotasFiscais;

        T[] ConsultarTiposParcelas<T>() where T : class, IDtoFiltroTiposParcela;
    }

    /// <summary>
    /// Each row carries totals (Tot prefix), installment fields (_Rec), sale fields (_VRec),
    /// sale-type fields (_tv) and smaller groups under other suffixes. All members are strings
    /// except NumReceb_Rec, so numbers and dates arrive as text and must be parsed before
    /// arithmetic or comparison.
    /// </summary>
    public interface IDtoContasRecebidas
    {
        string TotConf { get; set; }
        string TotNConf { get; set; }
        string ValorParcela { get; set; }
        string TotPrinc { get; set; }
        string TotJurParc { get; set; }
        string TotCorrec { get; set; }
        string TotMulta { get; set; }
        string TotJuros { get; set; }
        string TotDesc { get; set; }
        string TotAcresc { get; set; }
        string TotCorrecaoAtr { get; set; }
        string TotTaxaBol { get; set; }
        string TotDescCusta { get; set; }
        string TotDescImposto { get; set; }
        string JurosEmb { get; set; }
        /// <summary>
        /// AniversarioContr_VRec is a string here but a byte in IDtoDadosVenda, so code moving it
        /// between the two must convert it.
        /// </summary>
        string AniversarioContr_VRec { get; set; }
        string Anexos { get; set; }
        string JurContrato_VRec { get; set; }
        string Status_VRec { get; set; }
        string IntExt_VRec { get; set; }
        string nome_pes { get; set; }
        string nomeFant_pes { get; set; }
        string Empresa_Rec { get; set; }
        string Tipo_Rec { get; set; }
        string Descr_Ctp { get; set; }
        string NumParc_Rec { get; set; }
        string Data_Rec { get; set; }
        string ParcType_Rec { get; set; }
        string DataVenci_Rec { get; set; }
        string Status_Rec { get; set; }
        string VlrDescAdiant_Rec { get; set; }
        string Valor_Rec { get; set; }
        /// <summary>
        /// Many _Rec values come in pairs, such as Valor_Rec with ValorConf_Rec or VlMulta_Rec with
        /// VlMultaConf_Rec; the Conf member is a separate string that the interface does not tie to
        /// its partner.
        /// </summary>
        string ValorConf_Rec { get; set; }
        string VlCorrecao_Rec { get; set; }
        string VlCorrecaoConf_Rec { get; set; }
        string VlJurosParc_Rec { get; set; }
        string VlJurosParcConf_Rec { get; set; }
        string TotDescCondic { get; set; }
        string VlMulta_Rec { get; set; }
        string VlMultaConf_Rec { get; set; }
        string VlJuros_Rec { get; set; }
        string VlJurosConf_Rec { get; set; }
        string VlDesconto_Rec { get; set; }
        string VlDescontoConf_Rec { get; set; }
        string VlAcres_Rec { get; set; }
        string VlAcresConf_Rec { get; set; }
        /// <summary>
        /// As the only int, on a DTO built from auto-properties it starts at 0 while the string
        /// members start as null.
        /// </summary>
        int NumReceb_Rec { get; set; }
        string OrigParc_Rec { get; set; }
        string User_Rec { get; set; }
        string PorcentVl_Rec { get; set; }
        string NumVend_Rec { get; set; }
        string Obra_Rec { get; set; }
        string Cliente_Rec { get; set; }
        string UserDesc_Rec { get; set; }
        string TotParc_Rec { get; set; }
        string JurosParc_Rec { get; set; }
        string IdxReaj_Rec { get; set; }
        string ValorResiduo_Rec { get; set; }
        string GrupoIdx_Rec { get; set; }
        string DtIdxParc_Rec { get; set; }
        string DtCalReaj_Rec { get; set; }
        string AmortParc_Rec { get; set; }
        string DtParc_Rec { get; set; }
        string DtJurParc_Rec { get; set; }
        string ComoParc_Rec { get; set; }
        string NumParcGer_Rec { get; set; }
        string Cap_Rec { get; set; }
        string EParte_Rec { get; set; }
        string VlCorrecaoAtr_Rec { get; set; }
        string VlCorrecaoAtrConf_Rec { get; set; }
        string VlTaxaBol_Rec { get; set; }
        string BegEndParc_Rec { get; set; }
        string VlTaxaBolConf_Rec { get; set; }
        string Anexos_Rec { get; set; }
        string OrigemCusta_Rec { get; set; }
        string ValDescontoCusta_Rec { get; set; }
        string ValDescontoCustaConf_Rec { get; set; }
        string CobrarMulta_Rec { get; set; }
        string CobrarJurosAtr_Rec { get; set; }
        string CobrarTxAdm_Rec { get; set; }
        string CobrarImposto_Rec { get; set; }
        string CobrarCorrecao_Rec { get; set; }
        string CobrarCPMF_Rec { get; set; }
        string RepassarLocador_Rec { get; set; }
        string ValDescontoImposto_Rec { get; set; }
        string ValDescontoImpostoConf_Rec { get; set; }
        string TotParcGrupo_Rec { get; set; }
        string DataCad_Rec { get; set; }
        string DtJurosComJuros_Rec { get; set; }
        string Obs_Rec { get; set; }
        string StatusCobranca_vrec { get; set; }
        string Desc_emp { get; set; }
        string descr_obr { get; set; }
        string DataSegJuros_Rec { get; set; }
        string PorcSegJuros_Rec { get; set; }
        string CarenciaAtraso_Rec { get; set; }
        string CarenciaAtrasoCorrecao_Rec { get; set; }
        string CobrarJurosProRata_Rec { get; set; }
        string TipoSeguro_Rec { get; set; }
        string CobrarJurosProRataPrimeiroMes_Rec { get; set; }
        string ValDescontoCondicional_Rec { get; set; }
        string ValDescontoCondicionalConf_Rec { get; set; }
        string DataIniPeriodoAluguel_Rec { get; set; }
        string TipoVenda_VRec { get; set; }
        string NumPcb_Rec { get; set; }
        string Descr_pcb { get; set; }
        string Cod_tv { get; set; }
        string Descr_tv { get; set; }
        string Freq_tv { get; set; }
        string Fixo_tv { get; set; }
        string Dia_tv { get; set; }
        string Interv_tv { get; set; }
        string TipoInt_tv { get; set; }
        string TipoCont_tv { get; set; }
        string Inicio_tv { get; set; }
        string Util_tv { get; set; }
        string AtInat_tv { get; set; }
        string Anexos_Tv { get; set; }
        string AntProrr_tv { get; set; }
        string ValidaFeriado_Obr { get; set; }
        string Tipo_idx { get; set; }
        string Empresa_vvc { get; set; }
        string Obra_vvc { get; set; }
        string NumVend_vvc { get; set; }
        string TipoValor_dcv { get; set; }
        string Valor_dcv { get; set; }
        string ReferenciaDataLimite_dcv { get; set; }
        string Dia_dcv { get; set; }
        string RecebeBoletoCorreio_pven { get; set; }
        string RecebeBoletoEmail_pven { get; set; }
        string NumPcbAvulso_obr { get; set; }
        string DescrPcbAvulso { get; set; }
    }

    /// <summary>
    /// Looks up a sale by company, sale number and obra; the result is an array, so callers must
    /// handle zero or several rows.
    /// </summary>
    public interface IDadosVenda
    {
        T[] ConsultarDadosVenda<T>(int empresa, int numVenda, string obra) where T : class, IDtoDadosVenda;
    }

    /// <summary>
    /// Values here are typed: ValorTot_VRec is decimal while Multa_VRec and Juros_VRec are double,
    /// so combining them in arithmetic needs an explicit cast.
    /// </summary>
    public interface IDtoDadosVenda
    {
        int Num_Vrec { get; set; }
        string Obra_VRec { get; set; }
        int Contrato_VRec { get; set; }
        DateTime Data_VRec { get; set; }
        int Cliente_VRec { get; set; }
        string nome_pes { get; set; }
        int Vendedor_VRec { get; set; }
        string nome_pes1 { get; set; }
        decimal ValorTot_VRec { get; set; }
        Double Multa_VRec { get; set; }
        Double Juros_VRec { get; set; }
        int CorrecaoAtr_VRec { get; set; }
        /// <summary>
        /// Both dates are nullable, so a sale without a cancellation or assignment date can carry
        /// null instead of a placeholder date.
        /// </summary>
        DateTime? DataCancel_Vrec { get; set; }
        DateTime? DataCessao_Vrec { get; set; }
        /// <summary>
        /// Held as a byte, so only 0 to 255 fit.
        /// </summary>
        byte AniversarioContr_Vrec { get; set; }
        int CobrarTaxaBol_Vrec { get; set; }
    }

    /// <summary>
    /// Invoice filter rows mix int keys such as CodPes_nf, Num_nf and NumParc_Rpd with text sale
    /// keys; the _Vnv company and sale number are strings here but ints in IDtoItensVenda.
    /// </summary>
    public interface IDtoFiltroNotasFiscais
    {
        int CodPes_nf { get; set; }
        string nome_pes { get; set; }
        string NumNfAux_nf { get; set; }
        string Especie_nf { get; set; }
        int Tipo_nf { get; set; }
        string Serie_nf { get; set; }
        int Num_nf { get; set; }
        string EmpresaNf_Vnv { get; set; }
        string ObraVen_Vnv { get; set; }
        string NumVen_Vnv { get; set; }
        int NumParc_Rpd { get; set; }
        string ParcType_Rpd { get; set; }
        int NumParcGer_Rpd { get; set; }
    }

    /// <summary>
    /// Person filter rows hold the code as an int and names and CPF as strings, so a CPF keeps any
    /// leading zeros or punctuation it was given.
    /// </summary>
    public interface IDtoFiltroPessoas
    {
        int Cod_pes { get; set; }
        string Nome_pes { get; set; }
        string NomeFant_pes { get; set; }
        string Cpf_pes { get; set; }
    }

    /// <summary>
    /// Each option is a nullable bool, so an unset value stays distinct from false and code testing
    /// them must handle all three states.
    /// </summary>
    public interface IDtoFiltroTipo
    {
        bool? Vendas { get; set; }
        bool? TransFinanc { get; set; }
        bool? VendasETransFinanc { get; set; }
        bool? Geral { get; set; }
        bool? Individual { get; set; } 
    }

    public interface IDtoFiltroTiposParcela
    {
        string Tipo_par { get; set; }
        string Descricao_par { get; set; }
    }

    /// <summary>
    /// PrecoUnit and VlrVenda are decimal while Qtde and PorcComissao are double, so price times
    /// quantity needs a cast; DtVenda is a DateTime but DtEntregaChaves is a string.
    /// </summary>
    public interface IDtoItensVenda
    {
        int CodProd { get; set; }
        string Produto { get; set; }
        int Person { get; set; }
        string Identificador { get; set; }
        decimal PrecoUnit { get; set; }
        double Qtde { get; set; }
        double PorcComissao { get; set; }
        string DtEntregaChaves { get; set; }
        int Contrato { get; set; }
        int CodCli { get; set; }
        string Nome { get; set; }
        decimal VlrVenda { get; set; }
        DateTime DtVenda { get; set; }
        string Obra { get; set; }
        int Venda { get; set; }
        int Empresa { get; set; }
    }

    /// <summary>
    /// Items use the same key as IDadosVenda, company, obra and sale, but in a different parameter
    /// order.
    /// </summary>
    public interface IItensVenda
    {
        T[] ConsultarItensVenda<T>(int empresa, string obra, int venda) where T : class, IDtoItensVenda;
    }
}
