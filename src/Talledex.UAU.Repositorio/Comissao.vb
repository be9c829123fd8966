' Adds no members; exposes inherited _Comissao members to COM via an AutoDual interface.
Imports System.Runtime.InteropServices

<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class Comissao
    Inherits _Comissao

End Class
