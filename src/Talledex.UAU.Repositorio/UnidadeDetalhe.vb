' Adds nothing to _UnidadeDetalhe; AutoDual exposes its inherited members to COM.
Imports System.Runtime.InteropServices

<ClassInterface(ClassInterfaceType.AutoDual)> _
Public Class UnidadeDetalhe
    Inherits _UnidadeDetalhe

End Class
