' Inherits _ItensListaPrecoReferencia unchanged, exposing it to COM via AutoDual.
Imports Talledex.UAU.DAL
Imports System.Runtime.InteropServices

<ClassInterface(ClassInterfaceType.AutoDual)> _
        Public Class ItensListaPrecoReferencia
    Inherits _ItensListaPrecoReferencia

End Class
