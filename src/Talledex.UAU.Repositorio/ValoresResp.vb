' Adds nothing to _ValoresResp; AutoDual exposes its inherited members to COM.
Imports System.Runtime.InteropServices

<ClassInterface(ClassInterfaceType.AutoDual)> _
Public Class ValoresResp
    Inherits _ValoresResp

End Class
