' Exposes the generated _Respostas data class to COM without adding members.
Imports Talledex.UAU.DAL

<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class Respostas
    Inherits _Respostas


End Class
