' Inherits _ItensNotaFiscalEnt unchanged and publishes it to COM via AutoDual.
Imports Talledex.UAU.DAL
Imports System.Runtime.InteropServices

<ClassInterface(ClassInterfaceType.AutoDual)> _
        Public Class ItensNotaFiscalEnt
    Inherits _ItensNotaFiscalEnt

End Class
