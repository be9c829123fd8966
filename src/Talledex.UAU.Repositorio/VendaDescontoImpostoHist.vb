' Adds nothing to _VendaDescontoImpostoHist; AutoDual exposes its inherited members to COM.
Imports System.Runtime.InteropServices

<ClassInterface(ClassInterfaceType.AutoDual)> _
Public Class VendaDescontoImpostoHist
    Inherits _VendaDescontoImpostoHist

End Class
