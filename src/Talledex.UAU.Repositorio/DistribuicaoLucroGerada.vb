' Publishes the inherited _DistribuicaoLucroGerada members to COM through an AutoDual interface,
' adding none.
Imports System.Runtime.InteropServices

<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class DistribuicaoLucroGerada
    Inherits _DistribuicaoLucroGerada

End Class
