' Adds no members; exposes inherited _ComissaoDistribuicao members to COM via an AutoDual
' interface.
Imports System.Runtime.InteropServices

<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class ComissaoDistribuicao
    Inherits _ComissaoDistribuicao

End Class
