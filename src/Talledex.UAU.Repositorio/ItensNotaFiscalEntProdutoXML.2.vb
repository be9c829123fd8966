' Inherits _ItensNotaFiscalEntProdutoXML unchanged, made COM-visible through AutoDual.
Imports Talledex.UAU.DAL
Imports System.Runtime.InteropServices

<ClassInterface(ClassInterfaceType.AutoDual)> _
        Public Class ItensNotaFiscalEntProdutoXML
    Inherits _ItensNotaFiscalEntProdutoXML

End Class
