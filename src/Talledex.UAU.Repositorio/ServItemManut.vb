' Exposes the generated _ServItemManut data class to COM without adding members.
Imports Talledex.UAU.DAL

<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class ServItemManut
    Inherits _ServItemManut


End Class
