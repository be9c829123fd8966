''' <summary>
''' Republishes _PesSGQ unchanged, adding only a dual class interface for COM clients.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class PesSGQ
    Inherits _PesSGQ

End Class
