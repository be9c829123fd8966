' Exposes the generated _SituacaoMilitar data class to COM without additions.
Imports Talledex.UAU.DAL

<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class SituacaoMilitar
    Inherits _SituacaoMilitar


End Class
