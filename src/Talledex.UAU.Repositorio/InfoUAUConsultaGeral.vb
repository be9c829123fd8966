''' <summary>
''' Publishes the public members inherited from _InfoUAUConsultaGeral to COM through AutoDual.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class InfoUAUConsultaGeral
    Inherits _InfoUAUConsultaGeral

End Class
