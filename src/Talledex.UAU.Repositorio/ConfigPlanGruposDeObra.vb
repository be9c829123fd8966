' Adds no members; exposes inherited _ConfigPlanGruposDeObra members to COM via an AutoDual
' interface.
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL

<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class ConfigPlanGruposDeObra
    Inherits _ConfigPlanGruposDeObra

End Class
