' Adds no members; exposes inherited _ComissaoFormasCalculo members to COM via an AutoDual
' interface.
Imports System.Runtime.InteropServices

<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class ComissaoFormasCalculo
    Inherits _ComissaoFormasCalculo

End Class
