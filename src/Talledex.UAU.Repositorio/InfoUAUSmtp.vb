''' <summary>
''' Publishes the public members inherited from _InfoUAUSmtp to COM through AutoDual.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class InfoUAUSmtp
    Inherits _InfoUAUSmtp

End Class
