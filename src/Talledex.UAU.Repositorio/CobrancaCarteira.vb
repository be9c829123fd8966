' Adds no members; exposes inherited _CobrancaCarteira members to COM via an AutoDual interface.
Imports System.Runtime.InteropServices

<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class CobrancaCarteira
    Inherits _CobrancaCarteira

End Class
