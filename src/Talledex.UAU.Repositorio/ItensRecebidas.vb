' Publishes _ItensRecebidas to COM via AutoDual with no added members.
Imports Talledex.UAU.DAL
Imports System.Runtime.InteropServices

<ClassInterface(ClassInterfaceType.AutoDual)> _
        Public Class ItensRecebidas
    Inherits _ItensRecebidas

End Class
