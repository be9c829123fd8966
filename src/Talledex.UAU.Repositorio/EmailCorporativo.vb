' Publishes the inherited _EmailCorporativo members to COM through an AutoDual interface, adding
' none.
Imports System.Runtime.InteropServices

<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class EmailCorporativo
    Inherits _EmailCorporativo

End Class
