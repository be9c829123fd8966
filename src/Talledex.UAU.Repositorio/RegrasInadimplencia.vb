' Exposes the generated _RegrasInadimplencia data class to COM without adding members.
Imports Talledex.UAU.DAL

<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class RegrasInadimplencia
    Inherits _RegrasInadimplencia


End Class
