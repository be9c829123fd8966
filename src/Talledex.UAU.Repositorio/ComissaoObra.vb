' Adds no members; exposes inherited _ComissaoObra members to COM via an AutoDual interface.
Imports System.Runtime.InteropServices

<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class ComissaoObra
    Inherits _ComissaoObra

End Class
