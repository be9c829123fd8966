' Adds no members; exposes inherited _ComissaoProduto members to COM via an AutoDual interface.
Imports System.Runtime.InteropServices

<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class ComissaoProduto
    Inherits _ComissaoProduto

End Class
