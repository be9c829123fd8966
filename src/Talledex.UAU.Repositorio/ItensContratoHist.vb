''' <summary>
''' Adds no members; everything COM clients see comes from _ItensContratoHist.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class ItensContratoHist
    Inherits _ItensContratoHist

End Class
