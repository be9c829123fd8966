' Adds nothing to _VendaCarteira; AutoDual exposes its inherited members to COM.
Imports System.Runtime.InteropServices

<ClassInterface(ClassInterfaceType.AutoDual)> _
Public Class VendaCarteira
    Inherits _VendaCarteira

End Class
