''' <summary>
''' Publishes the public members inherited from _ItemMenuModuloEmpresa to COM through AutoDual.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class ItemMenuModuloEmpresa
    Inherits _ItemMenuModuloEmpresa

End Class
