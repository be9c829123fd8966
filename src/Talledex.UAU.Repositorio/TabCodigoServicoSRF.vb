' Exposes the generated _TabCodigoServicoSRF data class to COM, adding nothing.
Imports Talledex.UAU.DAL

<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class TabCodigoServicoSRF
    Inherits _TabCodigoServicoSRF


End Class
