' Inherits _ItensReajcontratoHist unchanged, made COM-visible through AutoDual.
Imports Talledex.UAU.DAL
Imports System.Runtime.InteropServices


<ClassInterface(ClassInterfaceType.AutoDual)> _
Public Class ItensReajcontratoHist
    Inherits _ItensReajcontratoHist


End Class
