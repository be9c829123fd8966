' Exposes the generated _Relacionamento data class to COM without adding members.
Imports Talledex.UAU.DAL

<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class Relacionamento
    Inherits _Relacionamento


End Class
