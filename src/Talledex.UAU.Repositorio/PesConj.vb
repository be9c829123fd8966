''' <summary>
''' Republishes _PesConj unchanged, adding only a dual class interface for COM clients.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class PesConj
    Inherits _PesConj

End Class
