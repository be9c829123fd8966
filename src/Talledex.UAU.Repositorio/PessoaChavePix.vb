''' <summary>
''' Republishes _PessoaChavePix unchanged, adding only a dual class interface for COM clients.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class PessoaChavePix
    Inherits _PessoaChavePix

End Class
