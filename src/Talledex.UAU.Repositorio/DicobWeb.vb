' Publishes the inherited _DicobWeb members to COM through an AutoDual interface, adding none.
Imports System.Runtime.InteropServices

<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class DicobWeb
    Inherits _DicobWeb

End Class
