' Exposes the generated _RevisaoProgramada data class to COM without adding members.
Imports Talledex.UAU.DAL

<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class RevisaoProgramada
    Inherits _RevisaoProgramada


End Class
