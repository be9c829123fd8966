' Adds nothing to _VendaCarteiraCap; AutoDual exposes its inherited members to COM.
Imports System.Runtime.InteropServices

<ClassInterface(ClassInterfaceType.AutoDual)> _
Public Class VendaCarteiraCap
    Inherits _VendaCarteiraCap

End Class
