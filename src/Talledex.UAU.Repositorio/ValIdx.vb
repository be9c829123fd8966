' Adds nothing to _ValIdx; AutoDual exposes its inherited members to COM.
Imports System.Runtime.InteropServices

<ClassInterface(ClassInterfaceType.AutoDual)> _
Public Class ValIdx
    Inherits _ValIdx

End Class
