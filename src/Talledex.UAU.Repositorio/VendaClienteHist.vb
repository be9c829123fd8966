' Adds nothing to _VendaClienteHist; AutoDual exposes its inherited members to COM.
Imports System.Runtime.InteropServices

<ClassInterface(ClassInterfaceType.AutoDual)> _
Public Class VendaClienteHist
    Inherits _VendaClienteHist

End Class
