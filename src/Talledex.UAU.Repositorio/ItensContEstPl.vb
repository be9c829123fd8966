''' <summary>
''' Publishes the public members inherited from _ItensContEstPl to COM through AutoDual.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class ItensContEstPl
    Inherits _ItensContEstPl

End Class
