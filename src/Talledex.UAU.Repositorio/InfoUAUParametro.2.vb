''' <summary>
''' Publishes the public members inherited from _InfoUAUParametro to COM through AutoDual.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class InfoUAUParametro
    Inherits _InfoUAUParametro

End Class
