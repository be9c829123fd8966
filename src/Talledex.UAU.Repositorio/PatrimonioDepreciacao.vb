''' <summary>
''' Republishes _PatrimonioDepreciacao unchanged, adding only a dual class interface for COM
''' clients.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class PatrimonioDepreciacao
    Inherits _PatrimonioDepreciacao
End Class
