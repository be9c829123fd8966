''' <summary>
''' Republishes _PessoasVinculoHCMDep unchanged, adding only a dual class interface for COM clients.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class PessoasVinculoHCMDep
    Inherits _PessoasVinculoHCMDep

End Class
