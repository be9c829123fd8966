''' <summary>
''' Republishes _PeriodoSet unchanged, adding only a dual class interface for COM clients.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class PeriodoSet
    Inherits _PeriodoSet

End Class
