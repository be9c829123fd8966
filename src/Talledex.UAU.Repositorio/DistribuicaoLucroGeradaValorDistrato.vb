' Publishes the inherited _DistribuicaoLucroGeradaValorDistrato members to COM through an AutoDual
' interface, adding none.
Imports System.Runtime.InteropServices

<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class DistribuicaoLucroGeradaValorDistrato
    Inherits _DistribuicaoLucroGeradaValorDistrato

End Class
