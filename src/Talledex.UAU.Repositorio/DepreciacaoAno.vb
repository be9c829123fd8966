' Publishes the inherited _DepreciacaoAno members to COM through an AutoDual interface, adding
' none.
Imports System.Runtime.InteropServices

<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class DepreciacaoAno
    Inherits _DepreciacaoAno

End Class
