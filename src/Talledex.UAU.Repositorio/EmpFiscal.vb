' Publishes the inherited _EmpFiscal members to COM through an AutoDual interface, adding none.
Imports System.Runtime.InteropServices

<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class EmpFiscal
    Inherits _EmpFiscal

End Class
