' Adds nothing to _UsuarioEmail; AutoDual exposes its inherited members to COM.
Imports System.Runtime.InteropServices

<ClassInterface(ClassInterfaceType.AutoDual)> _
Public Class UsuarioEmail
    Inherits _UsuarioEmail

End Class
