' Exposes the generated _SubGrupoPatrimonio data class to COM without adding members.
Imports Talledex.UAU.DAL

<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class SubGrupoPatrimonio
    Inherits _SubGrupoPatrimonio


End Class
