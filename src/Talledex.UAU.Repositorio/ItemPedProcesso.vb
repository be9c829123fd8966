''' <summary>
''' Publishes the public members inherited from _ItemPedProcesso to COM through AutoDual.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class ItemPedProcesso
    Inherits _ItemPedProcesso


End Class
