' Exposes the generated _RemessaTerceirizadaEmpObr data class to COM, adding nothing.
Imports Talledex.UAU.DAL

<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class RemessaTerceirizadaEmpObr
    Inherits _RemessaTerceirizadaEmpObr


End Class
