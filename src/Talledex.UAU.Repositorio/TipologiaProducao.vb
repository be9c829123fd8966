' Adds nothing to _TipologiaProducao; AutoDual exposes its inherited members to COM.
Imports System.Runtime.InteropServices

<ClassInterface(ClassInterfaceType.AutoDual)> _
Public Class TipologiaProducao
    Inherits _TipologiaProducao

End Class
