/*
 * Declares the managed types through which .NET code calls a set of COM components: five creatable
 * COM classes, one dual interface and three enumerations. Each class is marked ComImport with a
 * GUID, so constructing it with new asks COM to create the object registered under that class ID.
 * Each extern InternalCall method has no managed body; the runtime forwards the call to the COM
 * object and marshals the arguments as declared: strings as BSTR, object values as VARIANT, and
 * ADODB and XArray values as COM interface pointers. Any state lives in the COM objects, not in
 * these declarations. FormularioBoleto types the first argument of ImprimeBloquetos.
 */
namespace ParcelasTemp
{
    
    
    /// <summary>
    /// Classe gerada para lidar com o tipo COM do tipo Coclass: ParcelasTemp.IAplicativoUAUClass
    /// </summary>
    /// <guid>{8E274423-C830-46E4-AFAB-FB5875FE26A8}</guid>
    [System.Runtime.InteropServices.ComImportAttribute()]
    [System.Runtime.InteropServices.GuidAttribute("8E274423-C830-46E4-AFAB-FB5875FE26A8")]
    [System.Runtime.InteropServices.TypeLibTypeAttribute(System.Runtime.InteropServices.TypeLibTypeFlags.FAppObject | System.Runtime.InteropServices.TypeLibTypeFlags.FCanCreate | System.Runtime.InteropServices.TypeLibTypeFlags.FPreDeclId)]
    [System.Runtime.InteropServices.ClassInterfaceAttribute(System.Runtime.InteropServices.ClassInterfaceType.None)]
    public class IAplicativoUAUClass : _IAplicativoUAU, IAplicativoUAU
    {
        /// <summary>
        /// ClassInterfaceType.None means no class interface is exposed, so calls on
        /// IAplicativoUAUClass reach the COM object through the interfaces it implements. The
        /// DispId is the dispatch identifier that late-bound IDispatch callers use, and changing it
        /// would send those calls to a different member or none. FecharUAU takes nothing and
        /// returns nothing, so a failure on the COM side can only show up as an exception raised
        /// from the returned HRESULT.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(((int)(1610809345)))]
        public virtual extern void FecharUAU();
        
        /// <summary>
        /// intErro is marshaled as a VARIANT, so any boxed value can be passed and the COM side
        /// decides how to read it, while strOrigem goes as a BSTR. rsTab is an optional in/out
        /// ADODB.Recordset interface, so the callee can hand a different Recordset back through the
        /// caller's variable. The double result is whatever the COM method returns.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(((int)(1610809346)))]
        public virtual extern double ValidaErros([System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.Struct)] object intErro, [System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] string strOrigem, [System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.OutAttribute()] [System.Runtime.InteropServices.OptionalAttribute()] [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.Interface)] ref ADODB.Recordset rsTab);
        
        /// <summary>
        /// Both arguments are in/out by reference: intTipo and strTexto are sent to the COM object,
        /// and any values it writes are copied back into the caller's variables when the call
        /// returns. Callers therefore cannot pass constants or literals directly and must hold them
        /// in variables.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(((int)(1610809347)))]
        public virtual extern void SetPrompt([System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.OutAttribute()] ref short intTipo, [System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.OutAttribute()] [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] ref string strTexto);
        
        /// <summary>
        /// Takes a single 8-byte floating-point value by value and marked In only, so the callee
        /// cannot change the caller's variable. Nothing is returned.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(((int)(1610809348)))]
        public virtual extern void Porcent([System.Runtime.InteropServices.InAttribute()] double dblXPos);
        
        /// <summary>
        /// intPermissao and intOperacaoUsuario are 16-bit shorts, so a wider value must be narrowed
        /// first; an unchecked cast wraps, for example (short)40000 becomes -25536, and a checked
        /// cast throws instead. strEmpVenda is optional and has no declared default. The short
        /// result is passed back unchanged from the COM method.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(((int)(1610809349)))]
        public virtual extern short ValidaPerm([System.Runtime.InteropServices.InAttribute()] short intPermissao, [System.Runtime.InteropServices.InAttribute()] short intOperacaoUsuario, [System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] string strObra, [System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] string strPrg, [System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.OptionalAttribute()] [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] string strEmpVenda);
        
        /// <summary>
        /// Takes no arguments and returns nothing. Its only effect is whatever the COM object does
        /// when invoked.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(((int)(1610809350)))]
        public virtual extern void SetarFocoTelaLog();
        
        /// <summary>
        /// strMsg is required and marshaled as a BSTR. lngIcone is an optional 32-bit int with no
        /// declared default, so callers that omit it leave the choice of value to the language's
        /// optional-argument rules.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(((int)(1610809351)))]
        public virtual extern void Alerta([System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] string strMsg, [System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.OptionalAttribute()] int lngIcone);
    }
    
    /// <summary>
    /// Classe gerada para lidar com o tipo COM do tipo Coclass: ParcelasTemp.IBoletoUAUClass
    /// </summary>
    /// <guid>{BAA4219F-B4F2-4308-9992-0260F8D6B254}</guid>
    [System.Runtime.InteropServices.ComImportAttribute()]
    [System.Runtime.InteropServices.GuidAttribute("BAA4219F-B4F2-4308-9992-0260F8D6B254")]
    [System.Runtime.InteropServices.TypeLibTypeAttribute(System.Runtime.InteropServices.TypeLibTypeFlags.FAppObject | System.Runtime.InteropServices.TypeLibTypeFlags.FCanCreate | System.Runtime.InteropServices.TypeLibTypeFlags.FPreDeclId)]
    [System.Runtime.InteropServices.ClassInterfaceAttribute(System.Runtime.InteropServices.ClassInterfaceType.None)]
    public class IBoletoUAUClass : _IBoletoUAU, IBoletoUAU
    {
        /// <summary>
        /// The bool result and the four bool flags use the default COM marshaling for bool, which
        /// is VARIANT_BOOL. bytBoletoCarne is an unsigned byte, so only 0 to 255 can be passed.
        /// VetEmpBcoConta crosses as an XArray COM interface rather than as array data, so the
        /// callee works through that interface.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(((int)(1610809344)))]
        public virtual extern bool ImpressaoBoletoBancario([System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.Interface)] XArrayObject.XArray VetEmpBcoConta, [System.Runtime.InteropServices.InAttribute()] byte bytBoletoCarne, [System.Runtime.InteropServices.InAttribute()] bool blnBolSacadoDet, [System.Runtime.InteropServices.InAttribute()] bool blnImpressoraLaser, [System.Runtime.InteropServices.InAttribute()] bool blnCarneTresVias, [System.Runtime.InteropServices.InAttribute()] bool blnEnviaEmail);
        
        /// <summary>
        /// EnuFormulario is typed as FormularioBoleto but travels as its underlying 32-bit integer,
        /// so any int cast to the enum is passed through, including values outside 0 to 2. The due
        /// date arrives as the string strVencimento, not a DateTime, while the amount is a double.
        /// The three XArray arguments and the int lngPosVetCliente are all passed In only.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(((int)(1610809345)))]
        public virtual extern void ImprimeBloquetos([System.Runtime.InteropServices.InAttribute()] FormularioBoleto EnuFormulario, [System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.Interface)] XArrayObject.XArray VetParametros, [System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.Interface)] XArrayObject.XArray vetDadosClientes, [System.Runtime.InteropServices.InAttribute()] int lngPosVetCliente, [System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] string strVencimento, [System.Runtime.InteropServices.InAttribute()] double dblValorDoc, [System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] string strNumDocumento, [System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.Interface)] XArrayObject.XArray VetInst);
        
        /// <summary>
        /// Returns a BSTR and takes ten parameters in a fixed order that mixes in/out references
        /// with by-value arguments, so positional callers must keep every slot aligned; named
        /// arguments avoid counting. intColRetorno defaults to 1 and MaxLenTextBox to 0, and
        /// strValorPadrao also has a declared default. The other optional parameters have none.
        /// strMsg, strTitulo, intTipo and the optional ref arguments can all be rewritten by the
        /// callee.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(((int)(1610809346)))]
        [return: System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)]
        public virtual extern string MyInput([System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.OutAttribute()] [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] ref string strMsg, [System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.OutAttribute()] [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] ref string strTitulo, [System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.OutAttribute()] ref short intTipo, [System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.OutAttribute()] [System.Runtime.InteropServices.OptionalAttribute()] ref bool blnValidarNumero, [System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.OutAttribute()] [System.Runtime.InteropServices.OptionalAttribute()] ref byte bytCons, [System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.OutAttribute()] [System.Runtime.InteropServices.OptionalAttribute()] [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] ref string strSegRetorno, [System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.OptionalAttribute()] [System.Runtime.InteropServices.DefaultParameterValueAttribute(((short)(1)))] short intColRetorno, [System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.OptionalAttribute()] [System.Runtime.InteropServices.DefaultParameterValueAttribute("")] [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] string strValorPadrao, [System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.OutAttribute()] [System.Runtime.InteropServices.OptionalAttribute()] ref bool blnvisualizaCmdOk, [System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.OptionalAttribute()] [System.Runtime.InteropServices.DefaultParameterValueAttribute(((short)(0)))] short MaxLenTextBox);
        
        /// <summary>
        /// strEvento is the only required argument. strFonte and blnLocked are optional with no
        /// declared defaults, and all three are passed In only, so the caller's values are never
        /// changed.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(((int)(1610809347)))]
        public virtual extern void MostraFormEvento([System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] string strEvento, [System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.OptionalAttribute()] [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] string strFonte, [System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.OptionalAttribute()] bool blnLocked);
        
        /// <summary>
        /// Returns a short produced by the COM side. lngBotaoDef is an optional int passed by
        /// value. blnButonCancel is an optional in/out bool, so the callee can set it and the
        /// caller sees the new value after the call.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(((int)(1610809348)))]
        public virtual extern short Confirma([System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] string strMsg, [System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.OptionalAttribute()] int lngBotaoDef, [System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.OutAttribute()] [System.Runtime.InteropServices.OptionalAttribute()] ref bool blnButonCancel);
    }
    
    /// <summary>
    /// Classe gerada para lidar com o tipo COM do tipo Coclass: ParcelasTemp.RelDemonstrativoClass
    /// </summary>
    /// <guid>{439CC337-9EC4-4CF3-AFF4-DF82816E1C86}</guid>
    [System.Runtime.InteropServices.ComImportAttribute()]
    [System.Runtime.InteropServices.GuidAttribute("439CC337-9EC4-4CF3-AFF4-DF82816E1C86")]
    [System.Runtime.InteropServices.TypeLibTypeAttribute(System.Runtime.InteropServices.TypeLibTypeFlags.FAppObject | System.Runtime.InteropServices.TypeLibTypeFlags.FCanCreate | System.Runtime.InteropServices.TypeLibTypeFlags.FPreDeclId)]
    [System.Runtime.InteropServices.ClassInterfaceAttribute(System.Runtime.InteropServices.ClassInterfaceType.None)]
    public class RelDemonstrativoClass : _RelDemonstrativo, RelDemonstrativo
    {
        /// <summary>
        /// The result is marshaled from a VARIANT into object, so callers must check or cast its
        /// run-time type before use. Eight bool flags sit in a fixed sequence with a DateTime among
        /// them, so swapping two flags still compiles and only changes behaviour at run time.
        /// dtDataCalculo is marshaled as an OLE Automation DATE by default. The company and sale
        /// number are ints, and the project code is a BSTR.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(((int)(1610809344)))]
        [return: System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.Struct)]
        public virtual extern object ConsultarParcelasRelDemonstrativo([System.Runtime.InteropServices.InAttribute()] int lngEmpresa, [System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] string strObra, [System.Runtime.InteropServices.InAttribute()] int lngNumVenda, [System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] string strTiposParcela, [System.Runtime.InteropServices.InAttribute()] bool blnMostrarAPagar, [System.Runtime.InteropServices.InAttribute()] bool blnPrincJuros, [System.Runtime.InteropServices.InAttribute()] bool blnDescPorAdiantamento, [System.Runtime.InteropServices.InAttribute()] bool blnAntecipacao, [System.Runtime.InteropServices.InAttribute()] bool blnOcultaPrefCustas, [System.Runtime.InteropServices.InAttribute()] System.DateTime dtDataCalculo, [System.Runtime.InteropServices.InAttribute()] bool blnDtDeposito, [System.Runtime.InteropServices.InAttribute()] bool blnOcultarPago);
        
        /// <summary>
        /// Unlike ConsultarParcelasRelDemonstrativo, this method takes the company and sale number
        /// as strings, so callers holding ints must convert them first. The result again comes back
        /// as a VARIANT boxed into object.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(((int)(1610809349)))]
        [return: System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.Struct)]
        public virtual extern object PreencheVetRelCabecalho([System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] string strEmpVenda, [System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] string strObra, [System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] string strNumVenda, [System.Runtime.InteropServices.InAttribute()] bool blnNomeFantaisa);
    }
    
    /// <summary>
    /// Classe gerada para lidar com o tipo COM do tipo Coclass: ParcelasTemp.RelDemonstrativoIRPFClass
    /// </summary>
    /// <guid>{932746C0-7A21-4DEF-A2B2-E0E1E14FEB6B}</guid>
    [System.Runtime.InteropServices.ComImportAttribute()]
    [System.Runtime.InteropServices.GuidAttribute("932746C0-7A21-4DEF-A2B2-E0E1E14FEB6B")]
    [System.Runtime.InteropServices.TypeLibTypeAttribute(System.Runtime.InteropServices.TypeLibTypeFlags.FAppObject | System.Runtime.InteropServices.TypeLibTypeFlags.FCanCreate | System.Runtime.InteropServices.TypeLibTypeFlags.FPreDeclId)]
    [System.Runtime.InteropServices.ClassInterfaceAttribute(System.Runtime.InteropServices.ClassInterfaceType.None)]
    public class RelDemonstrativoIRPFClass : _RelDemonstrativoIRPF, RelDemonstrativoIRPF
    {
        /// <summary>
        /// Returns an ADODB.Recordset as a COM interface wrapped in a runtime callable wrapper. The
        /// underlying COM object stays referenced until that wrapper is released or collected.
        /// strTiposParcelas has a declared default, and dtmDataVisao is marshaled as a DATE.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(((int)(1610809344)))]
        [return: System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.Interface)]
        public virtual extern ADODB.Recordset ConsultarValoresPagosIRPF([System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] string strVendaObraEmpresa, [System.Runtime.InteropServices.InAttribute()] System.DateTime dtmDataVisao, [System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.OptionalAttribute()] [System.Runtime.InteropServices.DefaultParameterValueAttribute("")] [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] string strTiposParcelas);
        
        /// <summary>
        /// intAnoBase is a short, and a four-digit year fits because a short tops out at 32767. The
        /// first argument is a single BSTR that combines company, project and sale, matching the
        /// combined key style of ConsultarValoresPagosIRPF. strTiposParcelas has a declared
        /// default.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(((int)(1610809345)))]
        [return: System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.Interface)]
        public virtual extern ADODB.Recordset MontaDadosParcelaRecebida([System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] string CodigoEmpresaObraVenda, [System.Runtime.InteropServices.InAttribute()] short intAnoBase, [System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.OptionalAttribute()] [System.Runtime.InteropServices.DefaultParameterValueAttribute("")] [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] string strTiposParcelas);
        
        /// <summary>
        /// Takes twenty parameters, including nine plain shorts and several bools and doubles, so
        /// transposing two of the same type compiles without error and only misbehaves at run time.
        /// vetP and vetEmpresas cross as XArray interfaces. intColObra and blnTestarPermissao are
        /// optional with no declared default. strLogMsg is an optional in/out BSTR, so the callee
        /// can write text back into the caller's variable. Nothing is returned.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(((int)(1610809348)))]
        public virtual extern void InserirDescontoParcela([System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.Interface)] XArrayObject.XArray vetP, [System.Runtime.InteropServices.InAttribute()] short intColVlrP, [System.Runtime.InteropServices.InAttribute()] short intColDescoP, [System.Runtime.InteropServices.InAttribute()] short intColAcresP, [System.Runtime.InteropServices.InAttribute()] short intColDtVenci, [System.Runtime.InteropServices.InAttribute()] short intColDtCalculo, [System.Runtime.InteropServices.InAttribute()] bool blnParcSelec, [System.Runtime.InteropServices.InAttribute()] byte bytTipoDesc, [System.Runtime.InteropServices.InAttribute()] double dblPorcVlrDesc, [System.Runtime.InteropServices.InAttribute()] double dblVlrDesc, [System.Runtime.InteropServices.InAttribute()] byte bytTipoCalc, [System.Runtime.InteropServices.InAttribute()] bool blnAdic, [System.Runtime.InteropServices.InAttribute()] bool blnRecParcial, [System.Runtime.InteropServices.InAttribute()] short intColVlrPARec, [System.Runtime.InteropServices.InAttribute()] short intColEmpresa, [System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.Interface)] XArrayObject.XArray vetEmpresas, [System.Runtime.InteropServices.InAttribute()] short intColDtJuros, [System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.OptionalAttribute()] short intColObra, [System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.OutAttribute()] [System.Runtime.InteropServices.OptionalAttribute()] [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] ref string strLogMsg, [System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.OptionalAttribute()] bool blnTestarPermissao);
        
        /// <summary>
        /// Returns a BSTR and takes eleven parameters, of which only the first five are required.
        /// Two DateTime arguments, dtmDataVisao and dtmDataCalculo, are separated by a bool and a
        /// string, so their order must be kept. blnProcessandoProvJurosCorrecao defaults to false;
        /// the other optional parameters, including the XArray vetEmpresa, have no declared
        /// default.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(((int)(1610809349)))]
        [return: System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)]
        public virtual extern string MontaTabelaVisaoReceberRecebida([System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] string strEmpObra, [System.Runtime.InteropServices.InAttribute()] System.DateTime dtmDataVisao, [System.Runtime.InteropServices.InAttribute()] bool blnAntecipado, [System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] string strNomeTab, [System.Runtime.InteropServices.InAttribute()] System.DateTime dtmDataCalculo, [System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.OptionalAttribute()] [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] string strStringFiltro, [System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.OptionalAttribute()] bool blnValorDeposito, [System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.OptionalAttribute()] bool blnStatusDtConcil, [System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.OptionalAttribute()] [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.Interface)] XArrayObject.XArray vetEmpresa, [System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.OptionalAttribute()] [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] string strFiltroPersonalizacao, [System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.OptionalAttribute()] [System.Runtime.InteropServices.DefaultParameterValueAttribute(false)] bool blnProcessandoProvJurosCorrecao);
    }
    
    /// <summary>
    /// Classe gerada para lidar com o tipo COM do tipo Coclass: ParcelasTemp.RotinasGeralClass
    /// </summary>
    /// <guid>{7E765FAF-0515-4175-98DB-9DDF653D8983}</guid>
    [System.Runtime.InteropServices.ComImportAttribute()]
    [System.Runtime.InteropServices.GuidAttribute("7E765FAF-0515-4175-98DB-9DDF653D8983")]
    [System.Runtime.InteropServices.TypeLibTypeAttribute(System.Runtime.InteropServices.TypeLibTypeFlags.FAppObject | System.Runtime.InteropServices.TypeLibTypeFlags.FCanCreate | System.Runtime.InteropServices.TypeLibTypeFlags.FPreDeclId)]
    [System.Runtime.InteropServices.ClassInterfaceAttribute(System.Runtime.InteropServices.ClassInterfaceType.None)]
    public class RotinasGeralClass : _RotinasGeral, RotinasGeral
    {
        /// <summary>
        /// lngDt is a plain int rather than a DateTime, and intCodEmp is a short while other
        /// methods take a company as an int, so callers must narrow that value. bytTipo, intCodEmp
        /// and strCodObr are optional with no declared default. blnSabUtil defaults to false. The
        /// bool result is marshaled as VARIANT_BOOL.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.InteropServices.DispIdAttribute(((int)(1610809345)))]
        public virtual extern bool DataUtil([System.Runtime.InteropServices.InAttribute()] int lngDt, [System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.OptionalAttribute()] byte bytTipo, [System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.OptionalAttribute()] short intCodEmp, [System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.OptionalAttribute()] [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] string strCodObr, [System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.OptionalAttribute()] [System.Runtime.InteropServices.DefaultParameterValueAttribute(false)] bool blnSabUtil);
    }
    
    /// <summary>
    /// A ComImport interface with no InterfaceTypeAttribute is treated by the runtime as dual,
    /// which matches FDual here. Early-bound calls go through vtable slots assigned in declaration
    /// order after the IDispatch slots, so reordering or inserting members would send calls to the
    /// wrong COM method, while late-bound calls use the DispIds. FHidden and FNonExtensible are
    /// type-library flags carried as metadata.
    /// </summary>
    [System.Runtime.InteropServices.ComImportAttribute()]
    [System.Runtime.InteropServices.TypeLibTypeAttribute(System.Runtime.InteropServices.TypeLibTypeFlags.FDispatchable | System.Runtime.InteropServices.TypeLibTypeFlags.FNonExtensible | System.Runtime.InteropServices.TypeLibTypeFlags.FDual | System.Runtime.InteropServices.TypeLibTypeFlags.FHidden)]
    [System.Runtime.InteropServices.GuidAttribute("BFE54968-FC6B-4085-ABA9-98FA51935960")]
    public interface _CacheVendas
    {
        /// <summary>
        /// SpecialName marks this and the next method as the get and set accessors of one COM
        /// property, gstrBaseOnOff. That is why both share a single DispId. The getter returns the
        /// current value as a BSTR.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.CompilerServices.SpecialNameAttribute()]
        [return: System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)]
        [System.Runtime.InteropServices.DispIdAttribute(1745027072)]
        string get_gstrBaseOnOff();
        
        /// <summary>
        /// The setter takes the value by in/out reference, so C# callers must write
        /// set_gstrBaseOnOff(ref s) with a variable, and the COM side may change s. It must stay
        /// directly after the getter to keep the vtable slot order.
        /// </summary>
        [System.Runtime.CompilerServices.MethodImplAttribute(System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
        [System.Runtime.CompilerServices.SpecialNameAttribute()]
        [System.Runtime.InteropServices.DispIdAttribute(1745027072)]
        void set_gstrBaseOnOff([System.Runtime.InteropServices.InAttribute()] [System.Runtime.InteropServices.OutAttribute()] [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.BStr)] ref string p0);
    }
    
    /// <summary>
    /// The GuidAttribute identifies this enum in the type library. Its members start at 1, so
    /// default(SetPromptEnum), which is 0, matches neither named value.
    /// </summary>
    [System.Runtime.InteropServices.GuidAttribute("A1119839-4066-4FD1-B4D2-B00215604702")]
    public enum SetPromptEnum
    {
        inicio = 1,
        fim = 2,
    }
    
    /// <summary>
    /// SemDesconto is 0 and so is the default value of this enum. Both values cross COM as
    /// integers, so renumbering them would change what the COM side receives.
    /// </summary>
    [System.Runtime.InteropServices.GuidAttribute("38536332-BF64-4447-B6A5-A944B5EDE597")]
    public enum EnumDescontoCondicional
    {
        SemDesconto = 0,
        TemDesconto = 1,
    }
    
    /// <summary>
    /// Nenhum is 0, so an unassigned field of this type reads as Nenhum. ImprimeBloquetos receives
    /// these members as raw integers, so their numeric values must stay as they are for the COM
    /// side to keep reading the same form choice.
    /// </summary>
    [System.Runtime.InteropServices.GuidAttribute("3B439F48-2B50-44BE-8AC8-C35C843ABD2B")]
    public enum FormularioBoleto
    {
        Nenhum = 0,
        Enum_FrmReceber = 1,
        Enum_FrmBoletoAvulso = 2,
    }
}
