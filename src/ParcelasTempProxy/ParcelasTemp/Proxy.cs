/*
 * Declares two COM interfaces as embedded interop types, so managed callers can call members of an
 * external COM object that has no implementation in this assembly. Every call crosses into that
 * object: strings are marshalled as BSTR, XArray and Recordset arguments as interface pointers,
 * and the object argument as a VARIANT. The two interfaces share no state and need no call order
 * of their own.
 */
using ParcelasTempModels;
using System;
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;

namespace ParcelasTemp
{
    /// <summary>
    /// TypeIdentifier makes the runtime treat this type as equivalent to any declaration with the
    /// same Guid, so the Guid, member order and signatures must match the COM type exactly;
    /// reordering members shifts vtable slots and calls the wrong method.
    /// </summary>
    [ComImport]
    [TypeIdentifier]
    [Guid("97A74408-95BC-4165-A1C8-0EB9366E3897")]
    public interface _IBoletoUAU
    {
        [DispId(0x60030000)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        bool ImpressaoBoletoBancario([In, MarshalAs(UnmanagedType.Interface)] XArrayObject.XArray VetEmpBcoConta, [In] byte bytBoletoCarne, [In] bool blnBolSacadoDet, [In] bool blnImpressoraLaser, [In] bool blnCarneTresVias, [In] bool blnEnviaEmail);
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(0x60030001)]
        void ImprimeBloquetos([In] FormularioBoleto EnuFormulario, [In, MarshalAs(UnmanagedType.Interface)] XArrayObject.XArray VetParametros, [In, MarshalAs(UnmanagedType.Interface)] XArrayObject.XArray vetDadosClientes, [In] int lngPosVetCliente, [In, MarshalAs(UnmanagedType.BStr)] string strVencimento, [In] double dblValorDoc, [In, MarshalAs(UnmanagedType.BStr)] string strNumDocumento, [In, MarshalAs(UnmanagedType.Interface)] XArrayObject.XArray VetInst);
        /// <summary>
        /// The ref parameters are [In, Out], so the callee may overwrite strMsg, strTitulo, intTipo
        /// and the optional values, and the caller sees those changes. C# lets callers omit
        /// Optional ref arguments on COM interfaces, and MaxLenTextBox is 0 when omitted.
        /// </summary>
        [DispId(0x60030002)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.BStr)]
        string MyInput([In, Out, MarshalAs(UnmanagedType.BStr)] ref string strMsg, [In, Out, MarshalAs(UnmanagedType.BStr)] ref string strTitulo, [In, Out] ref short intTipo, [Optional, In, Out] ref bool blnValidarNumero, [Optional, In, Out] ref byte bytCons, [Optional, In, Out, MarshalAs(UnmanagedType.BStr)] ref string strSegRetorno, [Optional, In, DefaultParameterValue((short)1)] short intColRetorno, [Optional, In, DefaultParameterValue(""), MarshalAs(UnmanagedType.BStr)] string strValorPadrao, [In, Optional, Out] ref bool blnvisualizaCmdOk, [In] short MaxLenTextBox = 0);
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(0x60030003)]
        void MostraFormEvento([In, MarshalAs(UnmanagedType.BStr)] string strEvento, [Optional, In, MarshalAs(UnmanagedType.BStr)] string strFonte, [Optional, In] bool blnLocked);
        /// <summary>
        /// blnButonCancel is marked Out as well as In, so its value after the call is whatever the
        /// callee wrote.
        /// </summary>
        [DispId(0x60030004)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        short Confirma([In, MarshalAs(UnmanagedType.BStr)] string strMsg, [Optional, In] int lngBotaoDef, [Optional, Out, In] ref bool blnButonCancel);
    }

    [ComImport]
    [TypeIdentifier]
    [Guid("E66825C1-412A-4786-B524-0DD1C36605C9")]
    public interface _IAplicativoUAU
    {
        /// <summary>
        /// The getter and setter share one dispatch id, as COM property accessors do.
        /// </summary>
        [DispId(0x68030000)]
        string MensPerm
        {
            [MethodImpl(MethodImplOptions.InternalCall)]
            [DispId(0x68030000)]
            [return: MarshalAs(UnmanagedType.BStr)]
            get;
            [MethodImpl(MethodImplOptions.InternalCall)]
            [DispId(0x68030000)]
            [param: In, MarshalAs(UnmanagedType.BStr)]
            set;
        }
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(0x60030001)]
        void FecharUAU();
        /// <summary>
        /// intErro crosses as a VARIANT, so any VARIANT-compatible value may be passed; rsTab is an
        /// optional ref recordset that the callee may replace.
        /// </summary>
        [DispId(0x60030002)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        double ValidaErros([In, MarshalAs(UnmanagedType.Struct)] object intErro, [In, MarshalAs(UnmanagedType.BStr)] string strOrigem, [MarshalAs(UnmanagedType.Interface), In, Optional, Out] ref ADODB.Recordset rsTab);
        /// <summary>
        /// Both arguments are in/out, so after the call they hold what the callee wrote back.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(0x60030003)]
        void SetPrompt([In, Out] ref short intTipo, [MarshalAs(UnmanagedType.BStr), In, Out] ref string strTexto);
        [DispId(0x60030004)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        void Porcent([In] double dblXPos);
        [DispId(0x60030005)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        short ValidaPerm([In] short intPermissao, [In] short intOperacaoUsuario, [In, MarshalAs(UnmanagedType.BStr)] string strObra, [In, MarshalAs(UnmanagedType.BStr)] string strPrg, [MarshalAs(UnmanagedType.BStr), In, Optional] string strEmpVenda);
        [DispId(0x60030006)]
        [MethodImpl(MethodImplOptions.InternalCall)]
        void SetarFocoTelaLog();
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(0x60030007)]
        void Alerta([In, MarshalAs(UnmanagedType.BStr)] string strMsg, [Optional, In] int lngIcone);
    }
}
