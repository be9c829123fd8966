' Publishes the inherited _Depositos members to COM through an AutoDual interface, adding none.
Imports System.Runtime.InteropServices

<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class Depositos
    Inherits _Depositos

End Class
