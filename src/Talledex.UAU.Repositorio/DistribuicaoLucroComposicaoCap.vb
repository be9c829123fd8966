' Publishes the inherited _DistribuicaoLucroComposicaoCap members to COM through an AutoDual
' interface, adding none.
Imports System.Runtime.InteropServices

<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class DistribuicaoLucroComposicaoCap
    Inherits _DistribuicaoLucroComposicaoCap

End Class
