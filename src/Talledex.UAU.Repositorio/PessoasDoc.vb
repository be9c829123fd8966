''' <summary>
''' Republishes _PessoasDoc unchanged, adding only a dual class interface for COM clients.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class PessoasDoc
    Inherits _PessoasDoc

End Class
