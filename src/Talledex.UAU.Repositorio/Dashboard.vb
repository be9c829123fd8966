' Publishes the inherited _Dashboard members to COM through an AutoDual interface, adding none.
Imports System.Runtime.InteropServices

<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class Dashboard
    Inherits _Dashboard

End Class
