' Exposes _ProspectComentAcomp to COM as an AutoDual class, adding no members.
Imports Talledex.UAU.DAL

<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class ProspectComentAcomp
    Inherits _ProspectComentAcomp


End Class
