' Adds nothing to _VendaRecClientes; AutoDual exposes its inherited members to COM.
Imports System.Runtime.InteropServices

<ClassInterface(ClassInterfaceType.AutoDual)> _
Public Class VendaRecClientes
    Inherits _VendaRecClientes

End Class
