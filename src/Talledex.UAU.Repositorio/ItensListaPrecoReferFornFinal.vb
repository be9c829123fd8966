' Adds nothing to the base class; AutoDual lets COM callers bind early or late.
Imports Talledex.UAU.DAL

<Runtime.InteropServices.ClassInterface(Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class ItensListaPrecoReferFornFinal
    Inherits _ItensListaPrecoReferFornFinal

End Class
