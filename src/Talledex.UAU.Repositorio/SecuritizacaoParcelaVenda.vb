' Exposes the generated _SecuritizacaoParcelaVenda data class to COM without extra members.
Imports Talledex.UAU.DAL

<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class SecuritizacaoParcelaVenda
    Inherits _SecuritizacaoParcelaVenda


End Class
