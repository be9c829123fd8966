''' <summary>
''' Republishes _PesJurRepresentante unchanged, adding only a dual class interface for COM clients.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class PesJurRepresentante
    Inherits _PesJurRepresentante
End Class
