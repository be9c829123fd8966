' Exposes the generated _SPEDPisCofinsObraReceita data class to COM, adding nothing.
Imports Talledex.UAU.DAL

<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class SPEDPisCofinsObraReceita
    Inherits _SPEDPisCofinsObraReceita


End Class
