' Adds no members; exposes inherited _ConfigAtendimentoAutomatico members to COM via an AutoDual
' interface.
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL

<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class ConfigAtendimentoAutomatico
    Inherits _ConfigAtendimentoAutomatico

End Class
