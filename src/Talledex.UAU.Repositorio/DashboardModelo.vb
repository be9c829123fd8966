' Publishes the inherited _DashboardModelo members to COM through an AutoDual interface, adding
' none.
Imports System.Runtime.InteropServices

<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class DashboardModelo
    Inherits _DashboardModelo

End Class
