' Publishes the inherited _DescontoCondicionalVinculadoHist members to COM through an AutoDual
' interface, adding none.
Imports System.Runtime.InteropServices

<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class DescontoCondicionalVinculadoHist
    Inherits _DescontoCondicionalVinculadoHist

End Class
