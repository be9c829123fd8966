' Publishes the inherited _DistribuicaoLucroComposicao members to COM through an AutoDual
' interface, adding none.
Imports System.Runtime.InteropServices

<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class DistribuicaoLucroComposicao
    Inherits _DistribuicaoLucroComposicao


End Class
