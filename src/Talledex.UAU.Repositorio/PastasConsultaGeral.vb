''' <summary>
''' Republishes _PastasConsultaGeral unchanged, adding only a dual class interface for COM clients.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class PastasConsultaGeral
    Inherits _PastasConsultaGeral

End Class
