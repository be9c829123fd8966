' Exposes the generated _RequisicaoProjecao data class to COM without additions.
Imports Talledex.UAU.DAL

<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class RequisicaoProjecao
    Inherits _RequisicaoProjecao


End Class
