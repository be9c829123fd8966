' Adds no members; exposes inherited _ConfigCobrancaAutoObras members to COM via an AutoDual
' interface.
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL

<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class ConfigCobrancaAutoObras
    Inherits _ConfigCobrancaAutoObras

End Class
