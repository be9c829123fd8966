' Adds nothing to _TipoTreinamento; AutoDual exposes its inherited members to COM.
Imports System.Runtime.InteropServices

<ClassInterface(ClassInterfaceType.AutoDual)> _
Public Class TipoTreinamento
    Inherits _TipoTreinamento

End Class
