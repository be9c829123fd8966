' Adds nothing to _TipoUnidade; AutoDual exposes its inherited members to COM.
Imports System.Runtime.InteropServices

<ClassInterface(ClassInterfaceType.AutoDual)> _
Public Class TipoUnidade
    Inherits _TipoUnidade

End Class
