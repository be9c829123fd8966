' Exposes _ItensNotaFiscalEntProdutoDifICMS to COM through AutoDual with no added members.
Imports Talledex.UAU.DAL
Imports System.Runtime.InteropServices

<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class ItensNotaFiscalEntProdutoDifICMS
    Inherits _ItensNotaFiscalEntProdutoDifICMS

End Class
