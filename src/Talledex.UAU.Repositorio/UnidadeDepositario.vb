' Adds nothing to _UnidadeDepositario; AutoDual exposes its inherited members to COM.
Imports System.Runtime.InteropServices

<ClassInterface(ClassInterfaceType.AutoDual)> _
Public Class UnidadeDepositario
    Inherits _UnidadeDepositario

End Class
