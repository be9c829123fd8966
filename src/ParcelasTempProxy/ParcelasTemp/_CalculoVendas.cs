/*
 * Declares a COM interface, identified by its Guid, through which managed code calls routines on a
 * COM object. The runtime forwards each call, so no method has a managed body. Strings travel as
 * BSTRs, XArray and Recordset as interface pointers, and object as a VARIANT. [In][Out] ref
 * parameters carry values both ways, so callers must initialize them and read the results
 * afterwards. Declaration order and each DispId must match the COM type, because calls bind by
 * vtable slot or by dispatch id.
 */
using System;
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;
using ADODB;

namespace ParcelasTemp
{
    /// <summary>
    /// Casting a COM object to this type makes the runtime query it for this Guid. An object that
    /// lacks the interface raises InvalidCastException.
    /// </summary>
    [ComImport]
    [Guid("8E5A953B-03DE-4ED8-94BD-48E74EC30371")]
    public interface _CalculoVendas
    {
        /// <summary>
        /// Takes no arguments, and the BSTR result arrives as a managed string.
        /// </summary>
        [DispId(1610809344)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        [return: MarshalAs(UnmanagedType.BStr)]
        string consultaconfiggerais2();

        /// <summary>
        /// Returns nothing directly: the results come back through dblValorCorrecaoAtr,
        /// dblValorIdxCorrecaoAtr, vetCalculoDetalhado and blnTemIndiceData. The trailing
        /// parameters are optional. Where no DefaultParameterValue is given, a C# caller that omits
        /// one passes the type's default, such as DateTime.MinValue for the dates.
        /// </summary>
        [DispId(1610809345)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        void CalculaCorrecaoAtraso([In] [Out] ref double dblValorCorrecaoAtr, [In] DateTime dtmDataRecebimento, [In] DateTime dtmDataVencimento, [In] double dblValorParcela, [In] [MarshalAs(UnmanagedType.BStr)] string strIdxParc, [In] [MarshalAs(UnmanagedType.BStr)] string strTipoIdx, [In] bool blnComPlano, [In] [MarshalAs(UnmanagedType.Interface)] XArrayObject.XArray VetPlanoIdx, [In] short intRetroagir, [In] short intGrupoIdx, [In] short intCarencia, [In] [Out] ref double dblValorIdxCorrecaoAtr, [In] byte bytTpVldFer, [In] short intCodEmp, [In] [MarshalAs(UnmanagedType.BStr)] string strCodObr, [In] bool blnCorrProRata, [In] byte bytTipoIdx, [In] [Out] [Optional] [MarshalAs(UnmanagedType.Interface)] ref XArrayObject.XArray vetCalculoDetalhado, [In] [Optional] [DefaultParameterValue(false)] bool blnCorrecaoCrescente, [In] [Optional] byte bytTipoCorrecao, [In] [Optional] [DefaultParameterValue(false)] bool blnCorrecaoAtrasoPerson, [In] [Out] [Optional] ref bool blnTemIndiceData, [In] [Optional] DateTime dtmBaseResiduo, [In] [Optional] DateTime dtmPrimeiroReajuste);

        /// <summary>
        /// Both the argument and the result are VARIANTs, so the value travels boxed and its
        /// runtime type decides the VARIANT type.
        /// </summary>
        [DispId(1610809346)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        [return: MarshalAs(UnmanagedType.Struct)]
        object ConverterSngDbl([In] [MarshalAs(UnmanagedType.Struct)] object vntValor);

        /// <summary>
        /// Every parameter is input only. Everything after dtmDataReaj is optional, some through
        /// attributes and the last three through C# default values, so callers may stop after
        /// dtmDataReaj.
        /// </summary>
        [DispId(1610809347)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        void MontaTabelaTemporariaAReceber([In] [MarshalAs(UnmanagedType.BStr)] string strEmpresaObra, [In] bool blnReaj, [In] bool blnAntecipado, [In] [MarshalAs(UnmanagedType.BStr)] string strNomeTab, [In] DateTime dtmDataReaj, [In] [Optional] DateTime dtmDataIni, [In] [Optional] DateTime dtmDataFim, [In] [Optional] [DefaultParameterValue(true)] bool blnSomaResiduo, [In] [Optional] [DefaultParameterValue((byte)1)] byte bytQualData, [In] [Optional] [MarshalAs(UnmanagedType.BStr)] string strNumVenda, [In] [Optional] [MarshalAs(UnmanagedType.BStr)] string strNomeCliente, [In] [Optional] [DefaultParameterValue(false)] bool blnProUau, [In] [Optional] bool blnUsaDataProrrogacao, [In] bool blnDtVenc = false, [In] [MarshalAs(UnmanagedType.BStr)] string strFiltroComplementar = "", [In] byte bytPropostaVenda = 0);

        /// <summary>
        /// Returns a double and also writes further figures back through its ref parameters. Every
        /// parameter after VetPlanoIdx is optional. VetIdx is in/out, so the callee may hand back a
        /// different XArray, while dtmCorrecao and blnValorPresente are input only.
        /// </summary>
        [DispId(1610809348)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        double RetornaValorDaParcela([In] [MarshalAs(UnmanagedType.Interface)] Recordset RsClone, [In] DateTime dtmDataRec, [In] [Out] [MarshalAs(UnmanagedType.Interface)] ref XArrayObject.XArray VetIdx, [In] bool blnComPlano, [In] [MarshalAs(UnmanagedType.Interface)] XArrayObject.XArray VetPlanoIdx, [In] [Out] [Optional] ref double dblJurosParcela, [In] [Out] [Optional] ref double dblCorrecao, [In] [Out] [Optional] ref double dblJuroAtraso, [In] [Out] [Optional] ref double dblMulta, [In] [Out] [Optional] [MarshalAs(UnmanagedType.BStr)] ref string strCampoValor, [In] [Out] [Optional] ref double dblTxJuros, [In] [Out] [Optional] ref double dblTxCorrecao, [In] [Out] [Optional] ref double dblTxJuroAtra, [In] [Out] [Optional] ref double dblTxMulta, [In] [Out] [Optional] ref double dblCorrecaoNObrig, [In] [Out] [Optional] ref double dblTxCorrecaoNObrig, [In] [Out] [Optional] ref double dblResiduo, [In] [Optional] DateTime dtmCorrecao, [In] [Optional] bool blnValorPresente, [In] [Out] [Optional] ref double dblDescAdiantamento, [In] [Out] [Optional] ref double dblCorrecaoAtr, [In] [Out] [Optional] ref double dblTxCorrecaoAtr, [In] [Out] [Optional] ref double dblCorrecaoEmb, [In] [Out] [Optional] ref double dblTxCorrecaoEmb, [In] [Out] [Optional] ref bool blnPeriodoAniversContr, [In] [Out] [Optional] ref double dblPrincReal, [In] [Out] [Optional] ref double dblJurosReal, [In] [Out] [Optional] ref double dblTaxaBoleto, [In] [Out] [Optional] ref double dblValorIndice, [In] [Out] [Optional] ref double dblValDescontoCusta, [In] [Out] [Optional] ref double dblValDescImposto, [In] [Out] [Optional] ref double dlbJurosAtrResiduo, [In] [Out] [Optional] ref double dlbMultaResiduo, [In] [Out] [Optional] [MarshalAs(UnmanagedType.Interface)] ref XArrayObject.XArray vetCalculoDetalhado, [In] [Out] [Optional] ref bool blnTemIndiceData);

        /// <summary>
        /// Both arguments go by value, so only the returned double carries the result.
        /// </summary>
        [DispId(1610809349)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        double InserirDescontoParcelaGeral([In] double dblValorParc, [In] double dblPorcVlrDesc);

        /// <summary>
        /// rs is in/out, so the callee may replace the caller's Recordset reference. The bool
        /// return follows the default COM marshaling as a VARIANT_BOOL.
        /// </summary>
        [DispId(1610809351)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        bool BuscaConfigDescontoPorAntecipacao([In] int lngEmpresa, [In] [Out] [MarshalAs(UnmanagedType.Interface)] ref Recordset rs);

        /// <summary>
        /// Results arrive only through dblPrincReal and dblJurosReal, and their incoming values
        /// also reach the callee.
        /// </summary>
        [DispId(1610809353)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        void CalculoPrincJurosPriceRecebido([In] [MarshalAs(UnmanagedType.Interface)] Recordset RsDataClone, [In] bool blnJurContrato, [In] [Out] ref double dblPrincReal, [In] [Out] ref double dblJurosReal);

        /// <summary>
        /// Every argument is passed by value, and the double return is the only output.
        /// </summary>
        [DispId(1610809354)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        double CalculaTotJuros([In] [MarshalAs(UnmanagedType.BStr)] string strObra, [In] [MarshalAs(UnmanagedType.BStr)] string strNumVenda, [In] int lngEmpresa, [In] short intNumparc, [In] short intNumParcGer, [In] short intTipoParcela, [In] byte bytTipoConsulta);

        /// <summary>
        /// intNumparc and intNumParcGer are int here but short in CalculaTotJuros, so the same
        /// numbers need different widths in each call.
        /// </summary>
        [DispId(1610809356)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        double CalcularDescontoAntecipacaoParcela([In] double dblValor, [In] bool blnAntecipado, [In] DateTime dtmCalculo, [In] int lngEmpresa, [In] [MarshalAs(UnmanagedType.BStr)] string strObra, [In] int lngNumVenda, [In] int intNumparc, [In] int intNumParcGer, [In] [MarshalAs(UnmanagedType.BStr)] string strTipoParc, [In] DateTime dtmVencimento, [In] DateTime dtmProrrogacao, [In] short intTotalParaQuitacao, [In] short intTotalParcelasSelecionadas);

        /// <summary>
        /// Turns one double into a BSTR that is returned as a managed string.
        /// </summary>
        [DispId(1610809362)]
        [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType = MethodCodeType.Runtime)]
        [return: MarshalAs(UnmanagedType.BStr)]
        string RetornaConsultaRecebidasRetornaVlParc([In] double dblValorPrincipal);
    }
}
