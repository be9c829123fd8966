' Exposes the members inherited from _AcServicoEstrut to COM through a dual interface.
Imports Talledex.UAU.DAL

<Runtime.InteropServices.ClassInterface(Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class AcServicoEstrut
    Inherits _AcServicoEstrut

End Class
