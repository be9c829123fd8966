' Adds nothing to _VendasBloqManut; AutoDual exposes its inherited members to COM.
Imports System.Runtime.InteropServices

<ClassInterface(ClassInterfaceType.AutoDual)> _
Public Class VendasBloqManut
    Inherits _VendasBloqManut

End Class
