' Adds no members; exposes inherited _ConfigGestaoFinImobEmail members to COM via an AutoDual
' interface.
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL

<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class ConfigGestaoFinImobEmail
    Inherits _ConfigGestaoFinImobEmail

End Class
