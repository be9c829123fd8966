''' <summary>
''' Publishes the public members inherited from _InstrutorTreinamento to COM through AutoDual.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class InstrutorTreinamento
    Inherits _InstrutorTreinamento


End Class
