' Publishes the inherited _DistribuicaoLucroGeradaValorRecebePgtoDiv members to COM through an
' AutoDual interface, adding none.
Imports System.Runtime.InteropServices

<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class DistribuicaoLucroGeradaValorRecebePgtoDiv
    Inherits _DistribuicaoLucroGeradaValorRecebePgtoDiv


End Class
