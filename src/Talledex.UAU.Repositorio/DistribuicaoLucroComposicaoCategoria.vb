' Publishes the inherited _DistribuicaoLucroComposicaoCategoria members to COM through an AutoDual
' interface, adding none.
Imports System.Runtime.InteropServices

<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class DistribuicaoLucroComposicaoCategoria
    Inherits _DistribuicaoLucroComposicaoCategoria


End Class
