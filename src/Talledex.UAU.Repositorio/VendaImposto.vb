' Adds nothing to _VendaImposto; AutoDual exposes its inherited members to COM.
Imports System.Runtime.InteropServices

<ClassInterface(ClassInterfaceType.AutoDual)> _
Public Class VendaImposto
    Inherits _VendaImposto

End Class
