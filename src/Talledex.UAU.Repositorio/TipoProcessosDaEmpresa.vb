' Adds nothing to _TipoProcessosDaEmpresa; AutoDual exposes its inherited members to COM.
Imports System.Runtime.InteropServices

<ClassInterface(ClassInterfaceType.AutoDual)> _
Public Class TipoProcessosDaEmpresa
    Inherits _TipoProcessosDaEmpresa

End Class
