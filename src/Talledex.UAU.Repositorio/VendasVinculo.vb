' Adds nothing to _VendasVinculo; AutoDual exposes its inherited members to COM.
Imports System.Runtime.InteropServices

<ClassInterface(ClassInterfaceType.AutoDual)> _
Public Class VendasVinculo
    Inherits _VendasVinculo

End Class
