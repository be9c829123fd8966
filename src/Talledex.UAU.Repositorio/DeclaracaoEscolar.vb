' Publishes the inherited _DeclaracaoEscolar members to COM through an AutoDual interface, adding
' none.
Imports System.Runtime.InteropServices

<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class DeclaracaoEscolar
    Inherits _DeclaracaoEscolar

End Class
