' Adds no members; exposes inherited _CntDesembolso members to COM via an AutoDual interface.
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL

<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class CntDesembolso
    Inherits _CntDesembolso

End Class
