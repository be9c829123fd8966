' Exposes the generated _SituacaoRAIS data class to COM, adding no members.
Imports Talledex.UAU.DAL

<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class SituacaoRAIS
    Inherits _SituacaoRAIS


End Class
