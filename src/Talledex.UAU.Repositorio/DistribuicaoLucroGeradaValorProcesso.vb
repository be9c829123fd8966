' Publishes the inherited _DistribuicaoLucroGeradaValorProcesso members to COM through an AutoDual
' interface, adding none.
Imports System.Runtime.InteropServices

<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class DistribuicaoLucroGeradaValorProcesso
    Inherits _DistribuicaoLucroGeradaValorProcesso

End Class
