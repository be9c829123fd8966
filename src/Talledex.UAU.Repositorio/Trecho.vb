' Adds nothing to _Trecho; AutoDual exposes its inherited members to COM.
Imports System.Runtime.InteropServices

<ClassInterface(ClassInterfaceType.AutoDual)> _
Public Class Trecho
    Inherits _Trecho

End Class
