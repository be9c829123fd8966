' Publishes the inherited _EmpFiscalCTe members to COM through an AutoDual interface, adding none.
Imports System.Runtime.InteropServices

<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class EmpFiscalCTe
    Inherits _EmpFiscalCTe

End Class
