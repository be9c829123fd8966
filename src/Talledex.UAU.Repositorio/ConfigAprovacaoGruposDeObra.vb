' Adds no members; exposes inherited _ConfigAprovacaoGruposDeObra members to COM via an AutoDual
' interface.
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL

<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class ConfigAprovacaoGruposDeObra
    Inherits _ConfigAprovacaoGruposDeObra

End Class
