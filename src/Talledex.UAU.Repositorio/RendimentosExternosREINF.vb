' Exposes the generated _RendimentosExternosREINF data class to COM without extra members.
Imports Talledex.UAU.DAL

<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class RendimentosExternosREINF
    Inherits _RendimentosExternosREINF


End Class
