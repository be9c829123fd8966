' Exposes the generated _RequisicaoParametrosProjecao data class to COM, adding no members.
Imports Talledex.UAU.DAL

<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class RequisicaoParametrosProjecao
    Inherits _RequisicaoParametrosProjecao


End Class
