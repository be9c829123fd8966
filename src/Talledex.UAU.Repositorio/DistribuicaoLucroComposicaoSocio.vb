' Publishes the inherited _DistribuicaoLucroComposicaoSocio members to COM through an AutoDual
' interface, adding none.
Imports System.Runtime.InteropServices

<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class DistribuicaoLucroComposicaoSocio
    Inherits _DistribuicaoLucroComposicaoSocio


End Class
