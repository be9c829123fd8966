' Publishes the inherited _DistribuicaoLucroGeradaValor members to COM through an AutoDual
' interface, adding none.
Imports System.Runtime.InteropServices

<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class DistribuicaoLucroGeradaValor
    Inherits _DistribuicaoLucroGeradaValor

End Class
