/*
 * Declares managed views of existing COM interfaces so .NET code can call COM objects through
 * them. No type here has a body: a cast of a COM object reference to one of these interfaces makes
 * the runtime look it up by the GUID in its GuidAttribute, and each call is then sent to that
 * object. Strings cross as BSTR, object parameters and returns as VARIANT, and Recordset and
 * XArray values as COM interface pointers. The delegate at the end has the same parameter list as
 * AcaoExecutada, so a handler of that shape can take those calls. The assembly version set here is
 * part of the assembly's identity, so assemblies built against this one expect that exact version.
 */
[assembly: System.Reflection.AssemblyVersionAttribute("1.0.0.0")]
namespace ParcelasTemp {
    
    
    /// <summary>
    /// Dual, so a call may go through the vtable or through IDispatch. The vtable path depends on
    /// the members being declared in the same order as in the COM interface, so inserting, removing
    /// or reordering a member shifts every later slot and makes calls land on the wrong method. The
    /// DispIds serve the IDispatch path and must stay equal to the COM values. If the GUID is
    /// changed, the cast fails at run time, because the COM object no longer answers to it.
    /// </summary>
    [System.Runtime.InteropServices.ComImportAttribute()]
    [System.Runtime.InteropServices.GuidAttribute("268D517E-4DFC-4BFF-AFC8-463C8E6C24C7")]
    [System.Runtime.InteropServices.InterfaceTypeAttribute(System.Runtime.InteropServices.ComInterfaceType.InterfaceIsDual)]
    [System.Runtime.InteropServices.TypeLibTypeAttribute(((short)(4304)))]
    public interface _IAplicativoUAU {
        
        /// <summary>
        /// There is no PreserveSig here, so a failing HRESULT from the COM side reaches the caller
        /// as an exception rather than being returned.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1610809345)]
        void FecharUAU();
        
        /// <summary>
        /// intErro crosses as a VARIANT, so any value type or object may be passed. rsTab is ref
        /// with In and Out, so the callee can replace the Recordset reference the caller holds.
        /// Because it is optional, a C# caller may leave it out, and then nothing is written back.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1610809346)]
        double ValidaErros([System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.Struct)] [System.Runtime.InteropServices.InAttribute()] object intErro, [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] [System.Runtime.InteropServices.InAttribute()] string strOrigem, [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.Interface)] [System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.OutAttribute()] [System.Runtime.InteropServices.OptionalAttribute()] ref ADODB.Recordset rsTab);
        
        /// <summary>
        /// Both parameters are ref with In and Out, so whatever the COM side writes replaces the
        /// caller's variables once the call returns. C# lets COM calls omit the ref keyword. If
        /// that is done, a temporary is passed and the value written back is lost.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1610809347)]
        void SetPrompt([System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.OutAttribute()] ref short intTipo, [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] [System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.OutAttribute()] ref string strTexto);
        
        /// <summary>
        /// Takes a single double by value and returns nothing, so the call has no result the caller
        /// can read.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1610809348)]
        void Porcent([System.Runtime.InteropServices.InAttribute()] double dblXPos);
        
        /// <summary>
        /// Returns a short that the caller must read itself, since no failure shows up as an
        /// exception unless the HRESULT fails. If strEmpVenda is omitted from C#, it is passed as
        /// null, which crosses as a null BSTR and not as an empty one.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1610809349)]
        short ValidaPerm([System.Runtime.InteropServices.InAttribute()] short intPermissao, [System.Runtime.InteropServices.InAttribute()] short intOperacaoUsuario, [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] [System.Runtime.InteropServices.InAttribute()] string strObra, [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] [System.Runtime.InteropServices.InAttribute()] string strPrg, [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] [System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.OptionalAttribute()] string strEmpVenda);
        
        [System.Runtime.InteropServices.DispIdAttribute(1610809350)]
        void SetarFocoTelaLog();
        
        /// <summary>
        /// lngIcone is optional with no default value given, so a C# call that leaves it out passes
        /// 0.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1610809351)]
        void Alerta([System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] [System.Runtime.InteropServices.InAttribute()] string strMsg, [System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.OptionalAttribute()] int lngIcone);
    }
    
    /// <summary>
    /// The same order and DispId rules as in the interface above apply here. DispId values belong
    /// to their own interface: ImprimeBloquetos has the same number as ValidaErros, and that does
    /// not link the two.
    /// </summary>
    [System.Runtime.InteropServices.ComImportAttribute()]
    [System.Runtime.InteropServices.GuidAttribute("B1F901E0-F0BD-48FA-804B-596AEB828BCD")]
    [System.Runtime.InteropServices.InterfaceTypeAttribute(System.Runtime.InteropServices.ComInterfaceType.InterfaceIsDual)]
    [System.Runtime.InteropServices.TypeLibTypeAttribute(((short)(4304)))]
    public interface _IBoletoUAU {
        
        /// <summary>
        /// The bool parameters and the bool result cross as VARIANT_BOOL by default in COM interop.
        /// VetEmpBcoConta is passed as an interface pointer, so the callee works on the caller's
        /// XArray object itself.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1610809344)]
        bool ImpressaoBoletoBancario([System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.Interface)] [System.Runtime.InteropServices.InAttribute()] XArrayObject.XArray VetEmpBcoConta, [System.Runtime.InteropServices.InAttribute()] byte bytBoletoCarne, [System.Runtime.InteropServices.InAttribute()] bool blnBolSacadoDet, [System.Runtime.InteropServices.InAttribute()] bool blnImpressoraLaser, [System.Runtime.InteropServices.InAttribute()] bool blnCarneTresVias, [System.Runtime.InteropServices.InAttribute()] bool blnEnviaEmail);
        
        /// <summary>
        /// EnuFormulario crosses as the enum's underlying integer. strVencimento is sent as text,
        /// not as a DateTime, so the caller must format it first. None of the parameters is
        /// optional, so every call supplies all eight.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1610809345)]
        void ImprimeBloquetos([System.Runtime.InteropServices.InAttribute()] FormularioBoleto EnuFormulario, [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.Interface)] [System.Runtime.InteropServices.InAttribute()] XArrayObject.XArray VetParametros, [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.Interface)] [System.Runtime.InteropServices.InAttribute()] XArrayObject.XArray vetDadosClientes, [System.Runtime.InteropServices.InAttribute()] int lngPosVetCliente, [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] [System.Runtime.InteropServices.InAttribute()] string strVencimento, [System.Runtime.InteropServices.InAttribute()] double dblValorDoc, [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] [System.Runtime.InteropServices.InAttribute()] string strNumDocumento, [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.Interface)] [System.Runtime.InteropServices.InAttribute()] XArrayObject.XArray VetInst);
        
        /// <summary>
        /// Most parameters are ref with In and Out and can come back changed, alongside the BSTR
        /// result. The defaults matter when arguments are left out. For example, MyInput(ref msg,
        /// ref titulo, ref tipo) sends intColRetorno as 1 from its DefaultParameterValue,
        /// strValorPadrao as "", MaxLenTextBox as 0 and the omitted optional refs as their type
        /// defaults. Any values the callee writes into those omitted refs are discarded.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1610809346)]
        [return: System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)]
        string MyInput([System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] [System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.OutAttribute()] ref string strMsg, [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] [System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.OutAttribute()] ref string strTitulo, [System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.OutAttribute()] ref short intTipo, [System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.OutAttribute()] [System.Runtime.InteropServices.OptionalAttribute()] ref bool blnValidarNumero, [System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.OutAttribute()] [System.Runtime.InteropServices.OptionalAttribute()] ref byte bytCons, [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] [System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.OutAttribute()] [System.Runtime.InteropServices.OptionalAttribute()] ref string strSegRetorno, [System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.OptionalAttribute()] [System.Runtime.InteropServices.DefaultParameterValueAttribute(((short)(1)))] short intColRetorno, [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] [System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.OptionalAttribute()] [System.Runtime.InteropServices.DefaultParameterValueAttribute("")] string strValorPadrao, [System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.OutAttribute()] [System.Runtime.InteropServices.OptionalAttribute()] ref bool blnvisualizaCmdOk, [System.Runtime.InteropServices.InAttribute()] short MaxLenTextBox = 0);
        
        /// <summary>
        /// If the optional arguments are omitted, strFonte goes as a null BSTR and blnLocked as
        /// false.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1610809347)]
        void MostraFormEvento([System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] [System.Runtime.InteropServices.InAttribute()] string strEvento, [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] [System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.OptionalAttribute()] string strFonte, [System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.OptionalAttribute()] bool blnLocked);
        
        /// <summary>
        /// The answer comes back as a short. blnButonCancel is ref with In and Out, so its value
        /// after the call may differ from the value passed in.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1610809348)]
        short Confirma([System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] [System.Runtime.InteropServices.InAttribute()] string strMsg, [System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.OptionalAttribute()] int lngBotaoDef, [System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.OutAttribute()] [System.Runtime.InteropServices.OptionalAttribute()] ref bool blnButonCancel);
    }
    
    /// <summary>
    /// Both members return a VARIANT typed as object, so the caller must check the run-time type
    /// before casting.
    /// </summary>
    [System.Runtime.InteropServices.ComImportAttribute()]
    [System.Runtime.InteropServices.GuidAttribute("CC3D21DE-5B8A-4E78-AA3C-DA159855B82A")]
    [System.Runtime.InteropServices.InterfaceTypeAttribute(System.Runtime.InteropServices.ComInterfaceType.InterfaceIsDual)]
    [System.Runtime.InteropServices.TypeLibTypeAttribute(((short)(4304)))]
    public interface _RelDemonstrativo {
        
        /// <summary>
        /// Takes twelve parameters and none is optional, so every call passes all twelve. Seven of
        /// them are bools in a row, and swapping two still compiles, so named arguments keep calls
        /// readable. dtDataCalculo crosses as an OLE Automation DATE, which keeps no time-zone
        /// kind.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1610809344)]
        [return: System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.Struct)]
        object ConsultarParcelasRelDemonstrativo([System.Runtime.InteropServices.InAttribute()] int lngEmpresa, [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] [System.Runtime.InteropServices.InAttribute()] string strObra, [System.Runtime.InteropServices.InAttribute()] int lngNumVenda, [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] [System.Runtime.InteropServices.InAttribute()] string strTiposParcela, [System.Runtime.InteropServices.InAttribute()] bool blnMostrarAPagar, [System.Runtime.InteropServices.InAttribute()] bool blnPrincJuros, [System.Runtime.InteropServices.InAttribute()] bool blnDescPorAdiantamento, [System.Runtime.InteropServices.InAttribute()] bool blnAntecipacao, [System.Runtime.InteropServices.InAttribute()] bool blnOcultaPrefCustas, [System.Runtime.InteropServices.InAttribute()] System.DateTime dtDataCalculo, [System.Runtime.InteropServices.InAttribute()] bool blnDtDeposito, [System.Runtime.InteropServices.InAttribute()] bool blnOcultarPago);
        
        /// <summary>
        /// All three identifiers are sent as BSTR text, and the single bool as VARIANT_BOOL. The
        /// result is a VARIANT that the caller has to unwrap.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1610809349)]
        [return: System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.Struct)]
        object PreencheVetRelCabecalho([System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] [System.Runtime.InteropServices.InAttribute()] string strEmpVenda, [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] [System.Runtime.InteropServices.InAttribute()] string strObra, [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] [System.Runtime.InteropServices.InAttribute()] string strNumVenda, [System.Runtime.InteropServices.InAttribute()] bool blnNomeFantaisa);
    }
    
    /// <summary>
    /// Three of the four members return ADODB Recordset or string results directly, rather than
    /// wrapping them in a VARIANT.
    /// </summary>
    [System.Runtime.InteropServices.ComImportAttribute()]
    [System.Runtime.InteropServices.GuidAttribute("2518D5EC-3118-4647-8A6A-31A82EA1B856")]
    [System.Runtime.InteropServices.InterfaceTypeAttribute(System.Runtime.InteropServices.ComInterfaceType.InterfaceIsDual)]
    [System.Runtime.InteropServices.TypeLibTypeAttribute(((short)(4304)))]
    public interface _RelDemonstrativoIRPF {
        
        /// <summary>
        /// strTiposParcelas defaults to "", so a call that omits it sends an empty BSTR and not a
        /// null one. dtmDataVisao crosses as an OLE Automation DATE.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1610809344)]
        [return: System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.Interface)]
        ADODB.Recordset ConsultarValoresPagosIRPF([System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] [System.Runtime.InteropServices.InAttribute()] string strVendaObraEmpresa, [System.Runtime.InteropServices.InAttribute()] System.DateTime dtmDataVisao, [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] [System.Runtime.InteropServices.InAttribute()] string strTiposParcelas = "");
        
        /// <summary>
        /// The year-like parameter intAnoBase is a short, which limits it to -32768 through 32767.
        /// As in the member above, omitting strTiposParcelas sends "".
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1610809345)]
        [return: System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.Interface)]
        ADODB.Recordset MontaDadosParcelaRecebida([System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] [System.Runtime.InteropServices.InAttribute()] string CodigoEmpresaObraVenda, [System.Runtime.InteropServices.InAttribute()] short intAnoBase, [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] [System.Runtime.InteropServices.InAttribute()] string strTiposParcelas = "");
        
        /// <summary>
        /// Returns nothing. The caller sees results only through strLogMsg, which is ref with In
        /// and Out, and through any changes the callee makes to the XArray objects it receives as
        /// interface pointers. Every column argument is a short passed by value. When the optional
        /// arguments are omitted, intColObra goes as 0 and blnTestarPermissao as false.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1610809348)]
        void InserirDescontoParcela([System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.Interface)] [System.Runtime.InteropServices.InAttribute()] XArrayObject.XArray vetP, [System.Runtime.InteropServices.InAttribute()] short intColVlrP, [System.Runtime.InteropServices.InAttribute()] short intColDescoP, [System.Runtime.InteropServices.InAttribute()] short intColAcresP, [System.Runtime.InteropServices.InAttribute()] short intColDtVenci, [System.Runtime.InteropServices.InAttribute()] short intColDtCalculo, [System.Runtime.InteropServices.InAttribute()] bool blnParcSelec, [System.Runtime.InteropServices.InAttribute()] byte bytTipoDesc, [System.Runtime.InteropServices.InAttribute()] double dblPorcVlrDesc, [System.Runtime.InteropServices.InAttribute()] double dblVlrDesc, [System.Runtime.InteropServices.InAttribute()] byte bytTipoCalc, [System.Runtime.InteropServices.InAttribute()] bool blnAdic, [System.Runtime.InteropServices.InAttribute()] bool blnRecParcial, [System.Runtime.InteropServices.InAttribute()] short intColVlrPARec, [System.Runtime.InteropServices.InAttribute()] short intColEmpresa, [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.Interface)] [System.Runtime.InteropServices.InAttribute()] XArrayObject.XArray vetEmpresas, [System.Runtime.InteropServices.InAttribute()] short intColDtJuros, [System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.OptionalAttribute()] short intColObra, [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] [System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.OutAttribute()] [System.Runtime.InteropServices.OptionalAttribute()] ref string strLogMsg, [System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.OptionalAttribute()] bool blnTestarPermissao);
        
        /// <summary>
        /// Returns a BSTR string. When the optional arguments are omitted, strStringFiltro and
        /// strFiltroPersonalizacao go as null, vetEmpresa as a null interface pointer, and the two
        /// optional bools as false. The last parameter has an explicit C# default of false.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1610809349)]
        [return: System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)]
        string MontaTabelaVisaoReceberRecebida([System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] [System.Runtime.InteropServices.InAttribute()] string strEmpObra, [System.Runtime.InteropServices.InAttribute()] System.DateTime dtmDataVisao, [System.Runtime.InteropServices.InAttribute()] bool blnAntecipado, [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] [System.Runtime.InteropServices.InAttribute()] string strNomeTab, [System.Runtime.InteropServices.InAttribute()] System.DateTime dtmDataCalculo, [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] [System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.OptionalAttribute()] string strStringFiltro, [System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.OptionalAttribute()] bool blnValorDeposito, [System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.OptionalAttribute()] bool blnStatusDtConcil, [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.Interface)] [System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.OptionalAttribute()] XArrayObject.XArray vetEmpresa, [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] [System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.OptionalAttribute()] string strFiltroPersonalizacao, [System.Runtime.InteropServices.InAttribute()] bool blnProcessandoProvJurosCorrecao = false);
    }
    
    /// <summary>
    /// Holds a single dual member, so its vtable slot and its DispId both have to match the COM
    /// definition.
    /// </summary>
    [System.Runtime.InteropServices.ComImportAttribute()]
    [System.Runtime.InteropServices.GuidAttribute("D950CB96-0880-4FD9-80AD-E9B10C923CA0")]
    [System.Runtime.InteropServices.InterfaceTypeAttribute(System.Runtime.InteropServices.ComInterfaceType.InterfaceIsDual)]
    [System.Runtime.InteropServices.TypeLibTypeAttribute(((short)(4304)))]
    public interface _RotinasGeral {
        
        /// <summary>
        /// lngDt is an int, not a DateTime, so the caller passes whatever integer form the COM side
        /// expects. When the arguments are omitted, bytTipo and intCodEmp go as 0, strCodObr as
        /// null and blnSabUtil as false.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1610809345)]
        bool DataUtil([System.Runtime.InteropServices.InAttribute()] int lngDt, [System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.OptionalAttribute()] byte bytTipo, [System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.OptionalAttribute()] short intCodEmp, [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] [System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.OptionalAttribute()] string strCodObr, [System.Runtime.InteropServices.InAttribute()] bool blnSabUtil = false);
    }
    
    /// <summary>
    /// Dispatch-only, so every call goes through IDispatch::Invoke by DispId. Here the declaration
    /// order does not matter, but DispId 1 must match the COM side.
    /// </summary>
    [System.Runtime.InteropServices.ComImportAttribute()]
    [System.Runtime.InteropServices.GuidAttribute("AF78162F-41D5-4618-9805-F0F590B7BAEC")]
    [System.Runtime.InteropServices.TypeLibTypeAttribute(((short)(4240)))]
    [System.Runtime.InteropServices.InterfaceTypeAttribute(System.Runtime.InteropServices.ComInterfaceType.InterfaceIsIDispatch)]
    public interface __clsUAUConnection {
        
        /// <summary>
        /// InternalCall with the Runtime code type means the runtime supplies the body. PreserveSig
        /// keeps the signature exactly as declared instead of turning a returned HRESULT into an
        /// exception. Etapa is ref with In and Out, so the text can change across the call.
        /// </summary>
        [System.Runtime.InteropServices.DispIdAttribute(1)]
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.PreserveSig | System.Runtime.CompilerServices.MethodImplOptions.InternalCall, MethodCodeType=System.Runtime.CompilerServices.MethodCodeType.Runtime)]
        void AcaoExecutada([System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] [System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.OutAttribute()] ref string Etapa);
    }
    
    /// <summary>
    /// Has the same parameter list as AcaoExecutada, including the ref. A handler can therefore
    /// assign Etapa, and the new value reaches whoever invoked the delegate.
    /// ComVisibleAttribute(false) keeps this delegate out of what the assembly exposes to COM.
    /// </summary>
    [System.Runtime.InteropServices.ComVisibleAttribute(false)]
    public delegate void __clsUAUConnection_AcaoExecutadaEventHandler([System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] [System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.OutAttribute()] ref string Etapa);
}
