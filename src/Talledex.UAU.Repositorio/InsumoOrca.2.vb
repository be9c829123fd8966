''' <summary>
''' Publishes the public members inherited from _InsumoOrca to COM through AutoDual.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class InsumoOrca
    Inherits _InsumoOrca

End Class
