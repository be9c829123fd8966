' Adds nothing to _ItensReaproveitamentoOC except an AutoDual COM interface.
Imports Talledex.UAU.DAL
Imports System.Runtime.InteropServices

<ClassInterface(ClassInterfaceType.AutoDual)> _
        Public Class ItensReaproveitamentoOC
    Inherits _ItensReaproveitamentoOC

End Class
