' Exposes the generated _SituacaoTributaria data class to COM without extra members.
Imports Talledex.UAU.DAL

<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class SituacaoTributaria
    Inherits _SituacaoTributaria


End Class
