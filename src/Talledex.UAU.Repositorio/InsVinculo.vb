''' <summary>
''' Publishes the public members inherited from _InsVinculo to COM through AutoDual.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class InsVinculo
    Inherits _InsVinculo


End Class
