' Adds nothing to _VendaDistratoDesconto; AutoDual exposes its inherited members to COM.
Imports System.Runtime.InteropServices

<ClassInterface(ClassInterfaceType.AutoDual)> _
Public Class VendaDistratoDesconto
    Inherits _VendaDistratoDesconto

End Class
