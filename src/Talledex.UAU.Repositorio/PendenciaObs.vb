''' <summary>
''' Republishes _PendenciaObs unchanged, adding only a dual class interface for COM clients.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class PendenciaObs
    Inherits _PendenciaObs
End Class
