' Adds nothing to _VendasFiancas; AutoDual exposes its inherited members to COM.
Imports System.Runtime.InteropServices

<ClassInterface(ClassInterfaceType.AutoDual)> _
Public Class VendasFiancas
    Inherits _VendasFiancas

End Class
