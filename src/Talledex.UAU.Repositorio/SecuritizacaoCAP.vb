' Exposes the generated _SecuritizacaoCAP data class to COM, adding nothing.
Imports Talledex.UAU.DAL

<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class SecuritizacaoCAP
    Inherits _SecuritizacaoCAP


End Class
