''' <summary>
''' Republishes _PastasConsulta unchanged, adding only a dual class interface for COM clients.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class PastasConsulta
    Inherits _PastasConsulta
End Class
