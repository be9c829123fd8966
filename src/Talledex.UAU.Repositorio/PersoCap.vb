''' <summary>
''' Republishes _PersoCap unchanged, adding only a dual class interface for COM clients.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class PersoCap
    Inherits _PersoCap
End Class
