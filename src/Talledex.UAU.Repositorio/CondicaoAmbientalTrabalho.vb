' Adds no members; exposes inherited _CondicaoAmbientalTrabalho members to COM via an AutoDual
' interface.
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL

<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class CondicaoAmbientalTrabalho
    Inherits _CondicaoAmbientalTrabalho

End Class
