''' <summary>
''' Publishes the public members inherited from _ItensContOrcamento to COM through AutoDual.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class ItensContOrcamento
    Inherits _ItensContOrcamento


End Class
