' Adds nothing to _ValIdxHistorico; AutoDual exposes its inherited members to COM.
Imports System.Runtime.InteropServices

<ClassInterface(ClassInterfaceType.AutoDual)> _
Public Class ValIdxHistorico
    Inherits _ValIdxHistorico

End Class
