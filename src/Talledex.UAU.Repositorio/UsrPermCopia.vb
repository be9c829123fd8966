' Adds nothing to _UsrPermCopia; AutoDual exposes its inherited members to COM.
Imports System.Runtime.InteropServices

<ClassInterface(ClassInterfaceType.AutoDual)> _
Public Class UsrPermCopia
    Inherits _UsrPermCopia

End Class
