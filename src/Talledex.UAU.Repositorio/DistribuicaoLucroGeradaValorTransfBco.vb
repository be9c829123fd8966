' Publishes the inherited _DistribuicaoLucroGeradaValorTransfBco members to COM through an
' AutoDual interface, adding none.
Imports System.Runtime.InteropServices

<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class DistribuicaoLucroGeradaValorTransfBco
    Inherits _DistribuicaoLucroGeradaValorTransfBco

End Class
