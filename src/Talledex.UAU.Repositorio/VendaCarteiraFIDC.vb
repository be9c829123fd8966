' Adds nothing to _VendaCarteiraFIDC; AutoDual exposes its inherited members to COM.
Imports System.Runtime.InteropServices

<ClassInterface(ClassInterfaceType.AutoDual)> _
Public Class VendaCarteiraFIDC
    Inherits _VendaCarteiraFIDC

End Class
