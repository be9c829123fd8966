''' <summary>
''' Publishes the public members inherited from _InsumoFechado to COM through AutoDual.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class InsumoFechado
    Inherits _InsumoFechado

End Class
