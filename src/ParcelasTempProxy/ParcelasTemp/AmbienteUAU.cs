using System.Runtime.InteropServices;

namespace ParcelasTemp
{
    /// <summary>
    /// Coclass interface of the component's environment: "new AmbienteUAU()" creates the coclass
    /// AmbienteUAUClass.
    /// </summary>
    [ComImport]
    [Guid("B63B904C-53FB-49EF-B782-8C56678C78AF")]
    [CoClass(typeof(AmbienteUAUClass))]
    public interface AmbienteUAU : _AmbienteUAU
    {
    }

    [ComImport]
    [Guid("B0A75286-645C-4E2E-BB0D-2EA35E72BCC2")]
    [InterfaceType(ComInterfaceType.InterfaceIsIDispatch)]
    public interface _AmbienteUAU
    {
        /// <summary>
        /// Opens the component's connection with the login and role password, and hands it the
        /// application, general routines and bank-slip objects it reports through.
        /// </summary>
        [DispId(1)]
        bool ConfigurarAmbienteWebServer([In] [MarshalAs(UnmanagedType.BStr)] string strStringConexao, [In] [MarshalAs(UnmanagedType.BStr)] string usrLoginLocal, [In] [MarshalAs(UnmanagedType.BStr)] string strSenhaRole, [In] [MarshalAs(UnmanagedType.Interface)] IAplicativoUAU ModuloUAU, [In] [MarshalAs(UnmanagedType.Interface)] RotinasGeral Rotinas, [In] [MarshalAs(UnmanagedType.Interface)] IBoletoUAU BoletoUAULocal);
    }

    /// <summary>
    /// There is no COM here: the component's environment keeps the connection it is given for the members of
    /// ParcelasTempProxyComponente and CalculoVendasComponente.
    /// </summary>
    [Guid("0F0A7C36-3B0E-4F4B-9C55-2D1F7E6A8B41")]
    [ClassInterface(ClassInterfaceType.None)]
    [TypeLibType(TypeLibTypeFlags.FCanCreate)]
    public class AmbienteUAUClass : _AmbienteUAU, AmbienteUAU
    {
        [DispId(1)]
        public virtual bool ConfigurarAmbienteWebServer([In] [MarshalAs(UnmanagedType.BStr)] string strStringConexao, [In] [MarshalAs(UnmanagedType.BStr)] string usrLoginLocal, [In] [MarshalAs(UnmanagedType.BStr)] string strSenhaRole, [In] [MarshalAs(UnmanagedType.Interface)] IAplicativoUAU ModuloUAU, [In] [MarshalAs(UnmanagedType.Interface)] RotinasGeral Rotinas, [In] [MarshalAs(UnmanagedType.Interface)] IBoletoUAU BoletoUAULocal)
        {
            ParcelasTempProxyComponente.Conexao = strStringConexao;
            return true;
        }
    }
}
