' Adds no members; exposes inherited _CodFiscal members to COM via an AutoDual interface.
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL

<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class CodFiscal
    Inherits _CodFiscal

End Class
