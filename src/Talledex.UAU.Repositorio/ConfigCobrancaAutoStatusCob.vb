' Adds no members; exposes inherited _ConfigCobrancaAutoStatusCob members to COM via an AutoDual
' interface.
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL

<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class ConfigCobrancaAutoStatusCob
    Inherits _ConfigCobrancaAutoStatusCob

End Class
