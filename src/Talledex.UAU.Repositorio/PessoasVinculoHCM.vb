''' <summary>
''' Republishes _PessoasVinculoHCM unchanged, adding only a dual class interface for COM clients.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class PessoasVinculoHCM
    Inherits _PessoasVinculoHCM

End Class
