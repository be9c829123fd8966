' Exposes the generated _RegrasSenhaUAU data class to COM with no additions.
Imports Talledex.UAU.DAL

<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class RegrasSenhaUAU
    Inherits _RegrasSenhaUAU


End Class
