' Adds nothing to _VendaDistratoParcPgto; AutoDual exposes its inherited members to COM.
Imports System.Runtime.InteropServices

<ClassInterface(ClassInterfaceType.AutoDual)> _
Public Class VendaDistratoParcPgto
    Inherits _VendaDistratoParcPgto

End Class
