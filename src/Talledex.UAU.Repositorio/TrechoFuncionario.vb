' Adds nothing to _TrechoFuncionario; AutoDual exposes its inherited members to COM.
Imports System.Runtime.InteropServices

<ClassInterface(ClassInterfaceType.AutoDual)> _
Public Class TrechoFuncionario
    Inherits _TrechoFuncionario

End Class
