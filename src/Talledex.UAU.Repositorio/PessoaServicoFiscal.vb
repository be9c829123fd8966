''' <summary>
''' Republishes _PessoaServicoFiscal unchanged, adding only a dual class interface for COM clients.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class PessoaServicoFiscal
    Inherits _PessoaServicoFiscal

End Class
