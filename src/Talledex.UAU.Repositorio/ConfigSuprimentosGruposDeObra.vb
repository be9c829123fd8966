' Adds no members; exposes inherited _ConfigSuprimentosGruposDeObra members to COM via an AutoDual
' interface.
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL

<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class ConfigSuprimentosGruposDeObra
    Inherits _ConfigSuprimentosGruposDeObra

End Class
