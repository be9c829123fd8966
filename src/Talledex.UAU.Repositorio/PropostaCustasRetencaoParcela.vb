' Exposes _PropostaCustasRetencaoParcela to COM as an AutoDual class, adding no members of its
' own.
Imports Talledex.UAU.DAL

<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class PropostaCustasRetencaoParcela
    Inherits _PropostaCustasRetencaoParcela


End Class
