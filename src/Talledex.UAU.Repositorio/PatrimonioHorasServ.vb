''' <summary>
''' Republishes _PatrimonioHorasServ unchanged, adding only a dual class interface for COM clients.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class PatrimonioHorasServ
    Inherits _PatrimonioHorasServ

End Class
