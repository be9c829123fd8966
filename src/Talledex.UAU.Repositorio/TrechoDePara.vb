' Adds nothing to _TrechoDePara; AutoDual exposes its inherited members to COM.
Imports System.Runtime.InteropServices

<ClassInterface(ClassInterfaceType.AutoDual)> _
Public Class TrechoDePara
    Inherits _TrechoDePara

End Class
