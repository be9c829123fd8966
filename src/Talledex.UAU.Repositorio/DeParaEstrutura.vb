' Publishes the inherited _DeParaEstrutura members to COM through an AutoDual interface, adding
' none.
Imports System.Runtime.InteropServices

<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class DeParaEstrutura
    Inherits _DeParaEstrutura

End Class
