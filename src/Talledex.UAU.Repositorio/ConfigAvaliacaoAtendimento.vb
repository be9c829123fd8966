' Adds no members; exposes inherited _ConfigAvaliacaoAtendimento members to COM via an AutoDual
' interface.
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL

<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class ConfigAvaliacaoAtendimento
    Inherits _ConfigAvaliacaoAtendimento

End Class
