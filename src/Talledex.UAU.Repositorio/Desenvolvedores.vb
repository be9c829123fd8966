' Publishes the inherited _Desenvolvedores members to COM through an AutoDual interface, adding
' none.
Imports System.Runtime.InteropServices

<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class Desenvolvedores
    Inherits _Desenvolvedores

End Class
