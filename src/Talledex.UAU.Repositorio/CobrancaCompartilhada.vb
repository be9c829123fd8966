' Adds no members; exposes inherited _CobrancaCompartilhada members to COM via an AutoDual
' interface.
Imports System.Runtime.InteropServices

<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class CobrancaCompartilhada
    Inherits _CobrancaCompartilhada

End Class
