' Publishes the inherited _Dependente members to COM through an AutoDual interface, adding none.
Imports System.Runtime.InteropServices

<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class Dependente
    Inherits _Dependente

End Class
