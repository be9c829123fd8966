' Publishes the inherited _DocumentoTexto members to COM through an AutoDual interface, adding
' none.
Imports System.Runtime.InteropServices

<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class DocumentoTexto
    Inherits _DocumentoTexto

End Class
