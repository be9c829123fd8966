' Adds nothing to _ItensNotaFiscalEntProduto except an AutoDual COM interface.
Imports Talledex.UAU.DAL
Imports System.Runtime.InteropServices

<ClassInterface(ClassInterfaceType.AutoDual)> _
        Public Class ItensNotaFiscalEntProduto
    Inherits _ItensNotaFiscalEntProduto

End Class
