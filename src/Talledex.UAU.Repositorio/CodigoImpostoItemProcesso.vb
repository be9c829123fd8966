' Adds no members; exposes inherited _CodigoImpostoItemProcesso members to COM via an AutoDual
' interface.
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL

<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class CodigoImpostoItemProcesso
    Inherits _CodigoImpostoItemProcesso

End Class
