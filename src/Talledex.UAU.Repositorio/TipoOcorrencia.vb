' Adds nothing to _TipoOcorrencia; AutoDual exposes its inherited members to COM.
Imports System.Runtime.InteropServices

<ClassInterface(ClassInterfaceType.AutoDual)> _
Public Class TipoOcorrencia
    Inherits _TipoOcorrencia

End Class
