' Adds nothing to _UnidadeEmpreend; AutoDual exposes its inherited members to COM.
Imports System.Runtime.InteropServices

<ClassInterface(ClassInterfaceType.AutoDual)> _
Public Class UnidadeEmpreend
    Inherits _UnidadeEmpreend

End Class
