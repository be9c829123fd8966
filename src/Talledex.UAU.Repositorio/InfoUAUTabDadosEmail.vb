''' <summary>
''' Publishes the public members inherited from _InfoUAUTabDadosEmail to COM through AutoDual.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class InfoUAUTabDadosEmail
    Inherits _InfoUAUTabDadosEmail


End Class
