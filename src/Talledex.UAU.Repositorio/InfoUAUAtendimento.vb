''' <summary>
''' Publishes the public members inherited from _InfoUAUAtendimento to COM through AutoDual.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class InfoUAUAtendimento
    Inherits _InfoUAUAtendimento

End Class
