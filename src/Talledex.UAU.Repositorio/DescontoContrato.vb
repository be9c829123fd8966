' Publishes the inherited _DescontoContrato members to COM through an AutoDual interface, adding
' none.
Imports System.Runtime.InteropServices

<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class DescontoContrato
    Inherits _DescontoContrato

End Class
