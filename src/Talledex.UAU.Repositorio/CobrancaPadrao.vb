' Adds no members; exposes inherited _CobrancaPadrao members to COM via an AutoDual interface.
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL

<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class CobrancaPadrao
    Inherits _CobrancaPadrao

End Class
