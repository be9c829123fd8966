' Publishes the inherited _DescItensContratoHist members to COM through an AutoDual interface,
' adding none.
Imports System.Runtime.InteropServices

<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class DescItensContratoHist
    Inherits _DescItensContratoHist

End Class
