' Exposes the generated _SindContribuicao data class to COM without adding members.
Imports Talledex.UAU.DAL

<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class SindContribuicao
    Inherits _SindContribuicao


End Class
