/*
 * Declares a COM-imported interface whose one method passes a message string, marshalled as a
 * BSTR, and an optional integer to the COM object.
 */
using System;
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;

namespace ParcelasTemp {
    [TypeLibType(4304), Guid("69755D81-6719-49F7-8CD6-D1E093837BDF")]
    [ComImport]
    public interface _clsModuloUAU {
        [MethodImpl(MethodImplOptions.InternalCall)]
        [DispId(1610809351)]
        void IAplicativoUAU_Alerta([MarshalAs(UnmanagedType.BStr), In] string strMsg, [Optional, In] int lngIcone);
    }
}
