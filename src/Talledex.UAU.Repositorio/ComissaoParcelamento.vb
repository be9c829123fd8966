' Adds no members; exposes inherited _ComissaoParcelamento members to COM via an AutoDual
' interface.
Imports System.Runtime.InteropServices

<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class ComissaoParcelamento
    Inherits _ComissaoParcelamento

End Class
