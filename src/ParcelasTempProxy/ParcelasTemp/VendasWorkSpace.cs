using System;
using System.Runtime.InteropServices;
using ADODB;

namespace ParcelasTemp
{
    /// <summary>
    /// Coclass interface of the component's work space: "new VendasWorkSpace()" creates the
    /// coclass VendasWorkSpaceClass.
    /// </summary>
    [ComImport]
    [Guid("0427D77F-023F-4AEB-99D3-075839A83B12")]
    [CoClass(typeof(VendasWorkSpaceClass))]
    public interface VendasWorkSpace : _VendasWorkSpace
    {
    }

    /// <summary>
    /// Dispatch interface of the work space: the calculation component and the proxy whose
    /// methods answer in text. The calculation component comes back as an Object, so its calls
    /// are bound late, through IDispatch.
    /// </summary>
    [ComImport]
    [Guid("2AF1C8AF-57E2-417E-BCD6-A711ED688B18")]
    [InterfaceType(ComInterfaceType.InterfaceIsIDispatch)]
    public interface _VendasWorkSpace
    {
        [DispId(1)]
        dynamic CalculoVendas { [return: MarshalAs(UnmanagedType.IDispatch)] get; }

        [DispId(2)]
        _ParcelasTempProxy ParcelasTempProxy { [return: MarshalAs(UnmanagedType.Interface)] get; }
    }

    /// <summary>
    /// There is no COM here: the work space is this class, and the component's calculation and proxy stand in
    /// CalculoVendasComponente and ParcelasTempProxyComponente.
    /// </summary>
    [Guid("6B415243-556B-40D3-86C5-76C93AC6F162")]
    [ClassInterface(ClassInterfaceType.None)]
    [TypeLibType(TypeLibTypeFlags.FCanCreate)]
    public class VendasWorkSpaceClass : _VendasWorkSpace, VendasWorkSpace
    {
        [DispId(1)]
        public virtual dynamic CalculoVendas { get; } = new CalculoVendasComponente();

        [DispId(2)]
        public virtual _ParcelasTempProxy ParcelasTempProxy { get; } = new ParcelasTempProxyComponente();
    }

    /// <summary>
    /// Dispatch interface of the proxy: the calls of the sales, bank collection and report
    /// components whose results come back as text.
    /// </summary>
    [ComImport]
    [Guid("CF679FE1-E968-4398-B1A9-14C7C244533E")]
    [InterfaceType(ComInterfaceType.InterfaceIsIDispatch)]
    public interface _ParcelasTempProxy
    {
        [DispId(1)]
        [return: MarshalAs(UnmanagedType.BStr)]
        string ConsultarParcelasTitularIncluirSPC([In] short intAtrasoNouMaisDias, [In] short intAtrasoNaNDiasInicio, [In] short intAtrasoNaNDiasFim, [In] short intMaiorAtrasoNDias, [In] short intQtdeParcelasAtrasadas, [In] bool blnfiltrarPorTitularPrincipal, [In] [MarshalAs(UnmanagedType.BStr)] string strTitular, [In] [MarshalAs(UnmanagedType.BStr)] string strEmpObr, [In] bool blnNaoBuscaCustas);

        [DispId(2)]
        double InserirDescontoParcelaAntecipacao([In] double dblValorParc, [In] DateTime dtCalculo, [In] DateTime dtVencimento, [In] DateTime dtInicioJuros, [In] byte bytTipoCalc, [In] double dblPorcVlrDesc, [In] bool blnHabitaSe, [In] [MarshalAs(UnmanagedType.BStr)] string strObra, [In] short intEmpresa);

        /// <summary>
        /// bytTipoIndice and rsRel are in/out: the component hands back the index type and the
        /// report rows.
        /// </summary>
        [DispId(3)]
        bool PreencherDadosRelatorioCorFin([In] int lngEmpresa, [In] [MarshalAs(UnmanagedType.BStr)] string strObra, [In] int lngVenda, [In] [Out] ref byte bytTipoIndice, [In] DateTime dtmDataCalculo, [In] DateTime dtmDataDaVenda, [In] [MarshalAs(UnmanagedType.BStr)] string strDataFinanciamento, [In] double dblValorPreFinanciamento, [In] [Out] [MarshalAs(UnmanagedType.Interface)] ref Recordset rsRel);

        [DispId(4)]
        [return: MarshalAs(UnmanagedType.BStr)]
        string GerarRemessaCobrancaWebServer([In] [MarshalAs(UnmanagedType.Struct)] object vetChavesParcelas, [In] DateTime dtmDataCalculo, [In] bool blnAntecipado, [In] bool blnComReajuste, [In] bool blnBoletoExpirado, [In] byte bytBoletoCarne, [In] bool blnBolSacadoDet, [In] bool blnCarneTresVias, [In] bool blnNaoValidarDados, [In] bool blnResiduo, [In] bool blnUsarPadraoBolAvuldo, [In] bool blnAgruparParcelas, [In] bool blnAgruparVendas, [In] [MarshalAs(UnmanagedType.BStr)] string strLocalArquivos, [In] byte bytPropostaVenda, [In] double dblValorParcial, [In] int padraoCobranca, [In] bool excluirBoletosExistentes, [In] bool reaproveitarBoleto, [In] double valTaxaBoletoReaproveitado);

        [DispId(5)]
        [return: MarshalAs(UnmanagedType.BStr)]
        string AlterarDataVencimentoBoleto([In] [MarshalAs(UnmanagedType.BStr)] string seuNumeroBoleto, [In] int lngBanco, [In] int lngEmpresa, [In] [MarshalAs(UnmanagedType.BStr)] string strNovaDataVencimento);

        [DispId(6)]
        [return: MarshalAs(UnmanagedType.BStr)]
        string PreencheVetRelCabecalho([In] [MarshalAs(UnmanagedType.BStr)] string strEmpVenda, [In] [MarshalAs(UnmanagedType.BStr)] string strObra, [In] [MarshalAs(UnmanagedType.BStr)] string strNumVenda, [In] bool blnNomeFantaisa);

        [DispId(7)]
        [return: MarshalAs(UnmanagedType.BStr)]
        string ConsultarParcelasRelDemonstrativo([In] int lngEmpresa, [In] [MarshalAs(UnmanagedType.BStr)] string strObra, [In] int lngNumVenda, [In] [MarshalAs(UnmanagedType.BStr)] string strTiposParcela, [In] bool blnMostrarAPagar, [In] bool blnPrincJuros, [In] bool blnDescPorAdiantamento, [In] bool blnAntecipacao, [In] bool blnOcultaPrefCustas, [In] DateTime dtDataCalculo, [In] bool blnDtDeposito, [In] bool blnOcultarPago, [In] [Optional] bool desconsiderarParcelasVendaCarteira);

        /// <summary>
        /// The date of the view comes as text, as the request carries it.
        /// </summary>
        [DispId(8)]
        [return: MarshalAs(UnmanagedType.BStr)]
        string ConsultarValoresPagosIRPF([In] [MarshalAs(UnmanagedType.BStr)] string strVendaObraEmpresa, [In] [MarshalAs(UnmanagedType.BStr)] string strDataVisao, [In] [Optional] [MarshalAs(UnmanagedType.BStr)] string strTiposParcelas);

        [DispId(9)]
        [return: MarshalAs(UnmanagedType.BStr)]
        string MontaDadosParcelaRecebida([In] [MarshalAs(UnmanagedType.BStr)] string CodigoEmpresaObraVenda, [In] short intAnoBase, [In] [Optional] [MarshalAs(UnmanagedType.BStr)] string strTiposParcelas);
    }
}
