' Publishes the inherited _Depreciacao members to COM through an AutoDual interface, adding none.
Imports System.Runtime.InteropServices

<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class Depreciacao
    Inherits _Depreciacao

End Class
