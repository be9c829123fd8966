''' <summary>
''' Republishes _PermAcessoEstrutCons unchanged, adding only a dual class interface for COM clients.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class PermAcessoEstrutCons
    Inherits _PermAcessoEstrutCons

End Class
