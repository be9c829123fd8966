' Adds nothing to _Transporte; AutoDual exposes its inherited members to COM.
Imports System.Runtime.InteropServices

<ClassInterface(ClassInterfaceType.AutoDual)> _
Public Class Transporte
    Inherits _Transporte

End Class
