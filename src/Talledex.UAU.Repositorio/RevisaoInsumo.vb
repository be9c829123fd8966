' Exposes the generated _RevisaoInsumo data class to COM without extra members.
Imports Talledex.UAU.DAL

<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class RevisaoInsumo
    Inherits _RevisaoInsumo


End Class
