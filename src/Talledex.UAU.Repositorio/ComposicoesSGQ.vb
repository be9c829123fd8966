' Adds no members; exposes inherited _ComposicoesSGQ members to COM via an AutoDual interface.
Imports System.Runtime.InteropServices

<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class ComposicoesSGQ
    Inherits _ComposicoesSGQ

End Class
