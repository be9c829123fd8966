''' <summary>
''' Publishes the public members inherited from _InfoUAUEmail to COM through AutoDual.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class InfoUAUEmail
    Inherits _InfoUAUEmail


End Class
