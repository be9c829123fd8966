' Publishes the inherited members of _ObraConfigPgtoDebito to COM through an AutoDual interface.
Imports System.Runtime.InteropServices

<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class ObraConfigPgtoDebito
  Inherits _ObraConfigPgtoDebito

End Class
