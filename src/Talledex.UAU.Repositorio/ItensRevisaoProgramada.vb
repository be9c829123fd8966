' Publishes _ItensRevisaoProgramada to COM via AutoDual, adding no members.
Imports Talledex.UAU.DAL
Imports System.Runtime.InteropServices

<ClassInterface(ClassInterfaceType.AutoDual)> _
        Public Class ItensRevisaoProgramada
    Inherits _ItensRevisaoProgramada

End Class
