' Adds nothing to _UsrPermEmailCorporativo; AutoDual exposes its inherited members to COM.
Imports System.Runtime.InteropServices

<ClassInterface(ClassInterfaceType.AutoDual)> _
Public Class UsrPermEmailCorporativo
    Inherits _UsrPermEmailCorporativo

End Class
