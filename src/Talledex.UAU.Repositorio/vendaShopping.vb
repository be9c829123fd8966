' Adds nothing to _vendaShopping; AutoDual exposes its inherited members to COM.
Imports System.Runtime.InteropServices

<ClassInterface(ClassInterfaceType.AutoDual)> _
Public Class vendaShopping
    Inherits _vendaShopping

End Class
