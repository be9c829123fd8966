' Adds no members; exposes inherited _ConfigCategTributacao members to COM via an AutoDual
' interface.
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL

<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class ConfigCategTributacao
    Inherits _ConfigCategTributacao

End Class
