' Adds nothing to _TributacaoViabilidade; AutoDual exposes its inherited members to COM.
Imports System.Runtime.InteropServices

<ClassInterface(ClassInterfaceType.AutoDual)> _
Public Class TributacaoViabilidade
    Inherits _TributacaoViabilidade

End Class
