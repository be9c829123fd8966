' Exposes the generated _SecuritizacaoContrato data class to COM without additions.
Imports Talledex.UAU.DAL

<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class SecuritizacaoContrato
    Inherits _SecuritizacaoContrato


End Class
