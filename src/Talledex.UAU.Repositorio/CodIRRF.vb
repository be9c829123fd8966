' Adds no members; exposes inherited _CodIRRF members to COM via an AutoDual interface.
Imports System.Runtime.InteropServices

<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class CodIRRF
    Inherits _CodIRRF

End Class
