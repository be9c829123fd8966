' Adds no members; exposes inherited _ConfigLayoutTela members to COM via an AutoDual interface.
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL

<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class ConfigLayoutTela
    Inherits _ConfigLayoutTela

End Class
