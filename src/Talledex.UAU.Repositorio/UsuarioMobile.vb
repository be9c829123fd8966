' Adds nothing to _UsuarioMobile; AutoDual exposes its inherited members to COM.
Imports System.Runtime.InteropServices

<ClassInterface(ClassInterfaceType.AutoDual)> _
Public Class UsuarioMobile
    Inherits _UsuarioMobile

End Class
