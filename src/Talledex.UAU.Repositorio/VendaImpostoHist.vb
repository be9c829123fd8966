' Adds nothing to _VendaImpostoHist; AutoDual exposes its inherited members to COM.
Imports System.Runtime.InteropServices

<ClassInterface(ClassInterfaceType.AutoDual)> _
Public Class VendaImpostoHist
    Inherits _VendaImpostoHist

End Class
