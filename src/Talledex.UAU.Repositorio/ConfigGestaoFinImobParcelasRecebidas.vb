' Adds no members; exposes inherited _ConfigGestaoFinImobParcelasRecebidas members to COM via an
' AutoDual interface.
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL

<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class ConfigGestaoFinImobParcelasRecebidas
    Inherits _ConfigGestaoFinImobParcelasRecebidas

End Class
