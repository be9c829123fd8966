' Adds no members; exposes inherited _ComissaoParcelasCalculo members to COM via an AutoDual
' interface.
Imports System.Runtime.InteropServices

<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class ComissaoParcelasCalculo
    Inherits _ComissaoParcelasCalculo

End Class
