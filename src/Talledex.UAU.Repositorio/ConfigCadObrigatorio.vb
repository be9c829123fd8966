' Adds no members; exposes inherited _ConfigCadObrigatorio members to COM via an AutoDual
' interface.
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL

<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class ConfigCadObrigatorio
    Inherits _ConfigCadObrigatorio

End Class
