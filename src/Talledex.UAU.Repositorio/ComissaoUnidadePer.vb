' Adds no members; exposes inherited _ComissaoUnidadePer members to COM via an AutoDual interface.
Imports System.Runtime.InteropServices

<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class ComissaoUnidadePer
    Inherits _ComissaoUnidadePer

End Class
