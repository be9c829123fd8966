' Publishes the inherited _DashboardParametro members to COM through an AutoDual interface, adding
' none.
Imports System.Runtime.InteropServices

<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class DashboardParametro
    Inherits _DashboardParametro

End Class
