' Adds nothing to _UnidadeEspelho; AutoDual exposes its inherited members to COM.
Imports System.Runtime.InteropServices

<ClassInterface(ClassInterfaceType.AutoDual)> _
Public Class UnidadeEspelho
    Inherits _UnidadeEspelho

End Class
