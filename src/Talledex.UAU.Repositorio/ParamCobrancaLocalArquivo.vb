' Publishes the inherited members of _ParamCobrancaLocalArquivo to COM through an AutoDual
' interface.
Imports System.Runtime.InteropServices

<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class ParamCobrancaLocalArquivo
  Inherits _ParamCobrancaLocalArquivo

End Class
