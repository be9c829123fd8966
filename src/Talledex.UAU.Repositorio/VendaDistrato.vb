' Adds nothing to _VendaDistrato; AutoDual exposes its inherited members to COM.
Imports System.Runtime.InteropServices

<ClassInterface(ClassInterfaceType.AutoDual)> _
Public Class VendaDistrato
    Inherits _VendaDistrato

End Class
