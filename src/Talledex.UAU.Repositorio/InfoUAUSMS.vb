''' <summary>
''' Publishes the public members inherited from _InfoUAUSMS to COM through AutoDual.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class InfoUAUSMS
    Inherits _InfoUAUSMS

End Class
