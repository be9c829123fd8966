' Publishes the inherited _DocumentoCampoFormato members to COM through an AutoDual interface,
' adding none.
Imports System.Runtime.InteropServices

<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class DocumentoCampoFormato
    Inherits _DocumentoCampoFormato

End Class
