' Adds nothing to _VendasSeguro; AutoDual exposes its inherited members to COM.
Imports System.Runtime.InteropServices

<ClassInterface(ClassInterfaceType.AutoDual)> _
Public Class VendasSeguro
    Inherits _VendasSeguro

End Class
