''' <summary>
''' Publishes the public members inherited from _InfoUAUconfiguracoes to COM through AutoDual.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class InfoUAUconfiguracoes
    Inherits _InfoUAUconfiguracoes

End Class
