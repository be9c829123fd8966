' Inherits _ItensOrdemCompraHist unchanged, exposing it to COM through AutoDual.
Imports Talledex.UAU.DAL
Imports System.Runtime.InteropServices

<ClassInterface(ClassInterfaceType.AutoDual)> _
    Public Class ItensOrdemCompraHist
    Inherits _ItensOrdemCompraHist

End Class
