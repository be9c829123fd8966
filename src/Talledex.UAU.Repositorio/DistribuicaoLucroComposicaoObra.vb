' Publishes the inherited _DistribuicaoLucroComposicaoObra members to COM through an AutoDual
' interface, adding none.
Imports System.Runtime.InteropServices

<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class DistribuicaoLucroComposicaoObra
    Inherits _DistribuicaoLucroComposicaoObra

End Class
