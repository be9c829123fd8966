' Adds no members; exposes inherited _ConfigSpedPisCofinsTrasfBco members to COM via an AutoDual
' interface.
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL

<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class ConfigSpedPisCofinsTrasfBco
    Inherits _ConfigSpedPisCofinsTrasfBco

End Class
