' Publishes the inherited _EmpresaProcContabilProUAU members to COM through an AutoDual interface,
' adding none.
Imports System.Runtime.InteropServices

<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class EmpresaProcContabilProUAU
    Inherits _EmpresaProcContabilProUAU

End Class
