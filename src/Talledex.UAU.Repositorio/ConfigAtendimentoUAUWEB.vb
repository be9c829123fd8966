' Adds no members; exposes inherited _ConfigAtendimentoUAUWEB members to COM via an AutoDual
' interface.
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL

<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class ConfigAtendimentoUAUWEB
    Inherits _ConfigAtendimentoUAUWEB

End Class
