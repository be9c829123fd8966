' Adds nothing to _VendaDistratoCustaSeg; AutoDual exposes its inherited members to COM.
Imports System.Runtime.InteropServices

<ClassInterface(ClassInterfaceType.AutoDual)> _
Public Class VendaDistratoCustaSeg
    Inherits _VendaDistratoCustaSeg

End Class
