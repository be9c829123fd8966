' Exposes the generated _TabCodigoTributacaoNacional data class to COM without adding members.
Imports Talledex.UAU.DAL

<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class TabCodigoTributacaoNacional
    Inherits _TabCodigoTributacaoNacional


End Class
