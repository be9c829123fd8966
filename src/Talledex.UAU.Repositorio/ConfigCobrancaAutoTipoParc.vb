' Adds no members; exposes inherited _ConfigCobrancaAutoTipoParc members to COM via an AutoDual
' interface.
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL

<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class ConfigCobrancaAutoTipoParc
    Inherits _ConfigCobrancaAutoTipoParc

End Class
