' Adds nothing to _VendaPropostaVenda; AutoDual exposes its inherited members to COM.
Imports System.Runtime.InteropServices

<ClassInterface(ClassInterfaceType.AutoDual)> _
Public Class VendaPropostaVenda
    Inherits _VendaPropostaVenda

End Class
