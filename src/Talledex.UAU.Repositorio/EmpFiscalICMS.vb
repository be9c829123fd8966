' Publishes the inherited _EmpFiscalICMS members to COM through an AutoDual interface, adding
' none.
Imports System.Runtime.InteropServices

<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class EmpFiscalICMS
    Inherits _EmpFiscalICMS

End Class
