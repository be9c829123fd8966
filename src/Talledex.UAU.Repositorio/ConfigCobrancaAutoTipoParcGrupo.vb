' Adds no members; exposes inherited _ConfigCobrancaAutoTipoParcGrupo members to COM via an
' AutoDual interface.
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL

<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class ConfigCobrancaAutoTipoParcGrupo
    Inherits _ConfigCobrancaAutoTipoParcGrupo

End Class
