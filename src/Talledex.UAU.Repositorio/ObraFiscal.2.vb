' Publishes the inherited members of _ObraFiscal to COM through an AutoDual interface.
Imports System.Runtime.InteropServices

<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class ObraFiscal
  Inherits _ObraFiscal

End Class
