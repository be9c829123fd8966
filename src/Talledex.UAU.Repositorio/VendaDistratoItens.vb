' Adds nothing to _VendaDistratoItens; AutoDual exposes its inherited members to COM.
Imports System.Runtime.InteropServices

<ClassInterface(ClassInterfaceType.AutoDual)> _
Public Class VendaDistratoItens
    Inherits _VendaDistratoItens

End Class
