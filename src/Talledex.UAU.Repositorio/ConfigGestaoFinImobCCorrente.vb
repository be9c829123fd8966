' Adds no members; exposes inherited _ConfigGestaoFinImobCCorrente members to COM via an AutoDual
' interface.
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL

<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class ConfigGestaoFinImobCCorrente
    Inherits _ConfigGestaoFinImobCCorrente
End Class
