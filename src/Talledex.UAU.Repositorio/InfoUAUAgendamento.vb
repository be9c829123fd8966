''' <summary>
''' Publishes the public members inherited from _InfoUAUAgendamento to COM through AutoDual.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class InfoUAUAgendamento
    Inherits _InfoUAUAgendamento

End Class
