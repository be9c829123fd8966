' Inherits _ItensVenda unchanged and exposes it to COM via AutoDual.
Imports Talledex.UAU.DAL
Imports System.Runtime.InteropServices

<ClassInterface(ClassInterfaceType.AutoDual)> _
        Public Class ItensVenda
    Inherits _ItensVenda

End Class
