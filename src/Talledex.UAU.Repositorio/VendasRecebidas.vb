' Adds nothing to _VendasRecebidas; AutoDual exposes its inherited members to COM.
Imports System.Runtime.InteropServices

<ClassInterface(ClassInterfaceType.AutoDual)> _
Public Class VendasRecebidas
    Inherits _VendasRecebidas

End Class
