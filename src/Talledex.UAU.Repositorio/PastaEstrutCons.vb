''' <summary>
''' Republishes _PastaEstrutCons unchanged, adding only a dual class interface for COM clients.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class PastaEstrutCons
    Inherits _PastaEstrutCons

End Class
