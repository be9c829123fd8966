' Publishes the inherited _DocumentoParametro members to COM through an AutoDual interface, adding
' none.
Imports System.Runtime.InteropServices

<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class DocumentoParametro
    Inherits _DocumentoParametro

End Class
