' Exposes the generated _TabBeneficioFiscalICMS data class to COM with no additions.
Imports Talledex.UAU.DAL

<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class TabBeneficioFiscalICMS
    Inherits _TabBeneficioFiscalICMS


End Class
