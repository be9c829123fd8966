' Adds no members; exposes inherited _ConfigObrigacaoLGPD members to COM via an AutoDual
' interface.
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL

<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class ConfigObrigacaoLGPD
    Inherits _ConfigObrigacaoLGPD

End Class
