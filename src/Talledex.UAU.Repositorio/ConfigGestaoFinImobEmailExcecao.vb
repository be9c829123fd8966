' Adds no members; exposes inherited _ConfigGestaoFinImobEmailExcecao members to COM via an
' AutoDual interface.
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL

<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class ConfigGestaoFinImobEmailExcecao
    Inherits _ConfigGestaoFinImobEmailExcecao

End Class
