' Publishes the inherited members of _ObraModeloContratoWeb to COM through an AutoDual interface.
Imports System.Runtime.InteropServices

<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class ObraModeloContratoWeb
  Inherits _ObraModeloContratoWeb

End Class
