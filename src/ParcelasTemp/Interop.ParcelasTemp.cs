/*
 * Declares three COM-imported classes that let managed code create and call COM objects registered
 * under the given CLSIDs. The first handles bank slip printing and user prompts, the second
 * handles alerts, error handling, progress and permission checks, and the third wraps an ADODB
 * Connection with transactions, command execution and timeouts. None of the methods has a managed
 * body: each call goes to the COM object through an interface the class implements. Strings are
 * marshaled as BSTR, and XArray, Recordset and Connection values are marshaled as interface
 * pointers.
 */
namespace ParcelasTemp
{
    using System;
    using System.Runtime.CompilerServices;
    using System.Runtime.InteropServices;
    using XArrayObject;
    using ADODB;

    /// <summary>
    /// ComImport plus Guid makes `new` activate the registered COM class. ClassInterface 0 is
    /// ClassInterfaceType.None, so no automatic class interface is generated and members are
    /// reached through the implemented interfaces.
    /// </summary>
    [ComImport, Guid("8849BD6A-3277-496F-B87C-826F15881715"), TypeLibType((short) 11), ClassInterface((short) 0)]
    public class clsBoletoUAUClass : _clsBoletoUAU, clsBoletoUAU, _IBoletoUAU
    {
        /// <summary>
        /// InternalCall on an extern member of a ComImport class routes the call straight to the
        /// COM object. The XArray argument passes as an interface pointer, and the byte and bool
        /// flags pass by value.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern bool ImpressaoBoletoBancario([In, MarshalAs(UnmanagedType.Interface)] XArray VetEmpBcoConta, [In] byte bytBoletoCarne, [In] bool blnBolSacadoDet, [In] bool blnImpressoraLaser, [In] bool blnCarneTresVias, [In] bool blnEnviaEmail);
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void ImprimeBloquetos([In] FormularioBoleto EnuFormulario, [In, MarshalAs(UnmanagedType.Interface)] XArray VetParametros, [In, MarshalAs(UnmanagedType.Interface)] XArray vetDadosClientes, [In] int lngPosVetCliente, [In, MarshalAs(UnmanagedType.BStr)] string strVencimento, [In] double dblValorDoc, [In, MarshalAs(UnmanagedType.BStr)] string strNumDocumento, [In, MarshalAs(UnmanagedType.Interface)] XArray VetInst);
        /// <summary>
        /// The In/Out ref parameters let the COM side overwrite strMsg, strTitulo, intTipo and the
        /// other ref values, and the caller sees the changes. When omitted, intColRetorno defaults
        /// to 1 and MaxLenTextBox to 0.
        /// </summary>
        [return: MarshalAs(UnmanagedType.BStr)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern string MyInput([In, Out, MarshalAs(UnmanagedType.BStr)] ref string strMsg, [In, Out, MarshalAs(UnmanagedType.BStr)] ref string strTitulo, [In, Out] ref short intTipo, [In, Out, Optional] ref bool blnValidarNumero, [In, Out, Optional] ref byte bytCons, [In, Out, Optional, MarshalAs(UnmanagedType.BStr)] ref string strSegRetorno, [In, Optional, DefaultParameterValue((short) 1)] short intColRetorno, [In, Optional, DefaultParameterValue(""), MarshalAs(UnmanagedType.BStr)] string strValorPadrao, [In, Out, Optional] ref bool blnvisualizaCmdOk, [In] short MaxLenTextBox = 0);
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void MostraFormEvento([In, MarshalAs(UnmanagedType.BStr)] string strEvento, [In, Optional, MarshalAs(UnmanagedType.BStr)] string strFonte, [In, Optional] bool blnLocked);
        /// <summary>
        /// blnButonCancel is In/Out, so the COM side can change the value the caller passed in.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern short Confirma([In, MarshalAs(UnmanagedType.BStr)] string strMsg, [In, Optional] int lngBotaoDef, [In, Out, Optional] ref bool blnButonCancel);
    }

    [ComImport, Guid("AC81C249-B1B7-4CF3-877A-708313889687"), TypeLibType((short) 11), ClassInterface((short) 0)]
    public class clsModuloUAUClass : _clsModuloUAU, clsModuloUAU, _IAplicativoUAU
    {
        /// <summary>
        /// Takes the same parameters as Alerta below but has its own fixed DispId.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x60030007)]
        public virtual extern void IAplicativoUAU_Alerta([In, MarshalAs(UnmanagedType.BStr)] string strMsg, [In, Optional] int lngIcone);
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void FecharUAU();
        /// <summary>
        /// UnmanagedType.Struct on an object parameter marshals it as a VARIANT, so intErro is not
        /// limited to one numeric type. rsTab is an optional In/Out Recordset reference.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern double ValidaErros([In, MarshalAs(UnmanagedType.Struct)] object intErro, [In, MarshalAs(UnmanagedType.BStr)] string strOrigem, [In, Out, Optional, MarshalAs(UnmanagedType.Interface)] ref Recordset rsTab);
        /// <summary>
        /// Both arguments are In/Out, so the COM side may change them.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void SetPrompt([In, Out] ref short intTipo, [In, Out, MarshalAs(UnmanagedType.BStr)] ref string strTexto);
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void Porcent([In] double dblXPos);
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern short ValidaPerm([In] short intPermissao, [In] short intOperacaoUsuario, [In, MarshalAs(UnmanagedType.BStr)] string strObra, [In, MarshalAs(UnmanagedType.BStr)] string strPrg, [In, Optional, MarshalAs(UnmanagedType.BStr)] string strEmpVenda);
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void SetarFocoTelaLog();
        [MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void Alerta([In, MarshalAs(UnmanagedType.BStr)] string strMsg, [In, Optional] int lngIcone);
    }

    /// <summary>
    /// ComSourceInterfaces names the event source interface, given as a string ending in a double
    /// null, and the class implements __clsUAUConnection_Event. Together these let managed code
    /// subscribe to the object's events.
    /// </summary>
    [ComImport, Guid("C52DA51A-593D-48E4-ABC4-CD21B6DAB420"), TypeLibType((short) 11), ComSourceInterfaces("ParcelasTemp.__clsUAUConnection\0\0"), ClassInterface((short) 0)]
    public class clsUAUConnectionClass : _clsUAUConnection, clsUAUConnection, __clsUAUConnection_Event
    {
        /// <summary>
        /// The fixed DispIds here and below keep late-bound dispatch calls matched to these
        /// members.
        /// </summary>
        [return: MarshalAs(UnmanagedType.Interface)]
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x60030006)]
        public virtual extern Connection ConexaoBD();
        /// <summary>
        /// The Connection is passed In/Out by reference, so the COM side can replace the caller's
        /// reference.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x60030007)]
        public virtual extern void SetConexaoBD([In, Out, MarshalAs(UnmanagedType.Interface)] ref Connection Conexao);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x60030008)]
        public virtual extern void FecharConexao();
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x60030009)]
        public virtual extern void BeginTrans();
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x6003000a)]
        public virtual extern void CommitTrans();
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x6003000b)]
        public virtual extern void RollbackTrans();
        /// <summary>
        /// RecordsAffected is an optional In/Out VARIANT. Options defaults to adCmdUnspecified when
        /// not given.
        /// </summary>
        [return: MarshalAs(UnmanagedType.Interface)]
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x6003000c)]
        public virtual extern Recordset Execute([In, MarshalAs(UnmanagedType.BStr)] string SqlCommand, [In, Out, Optional, MarshalAs(UnmanagedType.Struct)] ref object RecordsAffected, [In] CommandTypeEnum Options = CommandTypeEnum.adCmdUnspecified);
        /// <summary>
        /// The getter and setter share DispId 0x68030003 because they are the two accessors of one
        /// COM property, and SpecialName marks them as accessors. The setter takes its value by
        /// In/Out reference.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x68030003), SpecialName]
        public virtual extern int get_CommandTimeout();
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x68030003), SpecialName]
        public virtual extern void set_CommandTimeout([In, Out] ref int p0);
        /// <summary>
        /// ConnectionTimeout follows the same pattern under DispId 0x68030002.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x68030002), SpecialName]
        public virtual extern int get_ConnectionTimeout();
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x68030002), SpecialName]
        public virtual extern void set_ConnectionTimeout([In, Out] ref int p0);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x6003000d)]
        public virtual extern bool EmTrasacao();
    }
}
