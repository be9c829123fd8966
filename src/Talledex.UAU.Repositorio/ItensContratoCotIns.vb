''' <summary>
''' Adds no members; everything COM clients see comes from _ItensContratoCotIns.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class ItensContratoCotIns
    Inherits _ItensContratoCotIns


End Class
