''' <summary>
''' COM-visible AutoDual class adding nothing to the inherited _HistProcContabilProuau wrapper.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class HistProcContabilProuau
    Inherits _HistProcContabilProuau

End Class
