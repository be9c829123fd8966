''' <summary>
''' Republishes _PessoasRNE unchanged, adding only a dual class interface for COM clients.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class PessoasRNE
    Inherits _PessoasRNE

End Class
