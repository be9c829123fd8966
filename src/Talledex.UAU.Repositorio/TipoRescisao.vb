' Adds nothing to _TipoRescisao; AutoDual exposes its inherited members to COM.
Imports System.Runtime.InteropServices

<ClassInterface(ClassInterfaceType.AutoDual)> _
Public Class TipoRescisao
    Inherits _TipoRescisao

End Class
