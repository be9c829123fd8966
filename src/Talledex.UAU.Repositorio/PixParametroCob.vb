''' <summary>
''' Republishes _PixParametroCob unchanged, adding only a dual class interface for COM clients.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class PixParametroCob
    Inherits _PixParametroCob

End Class
