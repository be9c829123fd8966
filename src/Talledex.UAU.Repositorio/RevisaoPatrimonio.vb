' Exposes the generated _RevisaoPatrimonio data class to COM, adding nothing.
Imports Talledex.UAU.DAL

<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class RevisaoPatrimonio
    Inherits _RevisaoPatrimonio


End Class
