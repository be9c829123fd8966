' Adds no members; exposes inherited _ConfigGestaoFinImob members to COM via an AutoDual
' interface.
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL

<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class ConfigGestaoFinImob
    Inherits _ConfigGestaoFinImob
End Class
