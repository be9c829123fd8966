' Publishes the inherited _DiferencaICMSCotacao members to COM through an AutoDual interface,
' adding none.
Imports System.Runtime.InteropServices

<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class DiferencaICMSCotacao
    Inherits _DiferencaICMSCotacao

End Class
