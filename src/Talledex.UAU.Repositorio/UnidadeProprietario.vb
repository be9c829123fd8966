' Adds nothing to _UnidadeProprietario; AutoDual exposes its inherited members to COM.
Imports System.Runtime.InteropServices

<ClassInterface(ClassInterfaceType.AutoDual)> _
Public Class UnidadeProprietario
    Inherits _UnidadeProprietario

End Class
