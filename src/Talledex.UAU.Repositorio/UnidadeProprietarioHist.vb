' Adds nothing to _UnidadeProprietarioHist; AutoDual exposes its inherited members to COM.
Imports System.Runtime.InteropServices

<ClassInterface(ClassInterfaceType.AutoDual)> _
Public Class UnidadeProprietarioHist
    Inherits _UnidadeProprietarioHist

End Class
