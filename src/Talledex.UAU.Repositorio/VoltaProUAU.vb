' Exposes everything inherited from _VoltaProUAU to COM via a generated dual class interface.
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL

<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class VoltaProUAU
    Inherits _VoltaProUAU

End Class
