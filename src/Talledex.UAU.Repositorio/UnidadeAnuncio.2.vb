' Adds nothing to _UnidadeAnuncio; AutoDual exposes its inherited members to COM.
Imports System.Runtime.InteropServices

<ClassInterface(ClassInterfaceType.AutoDual)> _
Public Class UnidadeAnuncio
    Inherits _UnidadeAnuncio

End Class
