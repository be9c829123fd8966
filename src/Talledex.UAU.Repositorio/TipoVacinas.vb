' Adds nothing to _TipoVacinas; AutoDual exposes its inherited members to COM.
Imports System.Runtime.InteropServices

<ClassInterface(ClassInterfaceType.AutoDual)> _
Public Class TipoVacinas
    Inherits _TipoVacinas

End Class
