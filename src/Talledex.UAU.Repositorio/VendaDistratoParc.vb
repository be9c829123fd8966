' Adds nothing to _VendaDistratoParc; AutoDual exposes its inherited members to COM.
Imports System.Runtime.InteropServices

<ClassInterface(ClassInterfaceType.AutoDual)> _
Public Class VendaDistratoParc
    Inherits _VendaDistratoParc

End Class
