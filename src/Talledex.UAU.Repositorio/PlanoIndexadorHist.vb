''' <summary>
''' Republishes _PlanoIndexadorHist unchanged, adding only a dual class interface for COM clients.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class PlanoIndexadorHist
    Inherits _PlanoIndexadorHist

End Class
