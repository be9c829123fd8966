' Adds nothing to _VendaCarteiraEvento; AutoDual exposes its inherited members to COM.
Imports System.Runtime.InteropServices

<ClassInterface(ClassInterfaceType.AutoDual)> _
Public Class VendaCarteiraEvento
    Inherits _VendaCarteiraEvento

End Class
