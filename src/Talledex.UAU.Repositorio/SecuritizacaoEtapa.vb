' Exposes the generated _SecuritizacaoEtapa data class to COM, adding no members.
Imports Talledex.UAU.DAL

<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class SecuritizacaoEtapa
    Inherits _SecuritizacaoEtapa


End Class
