' Publishes the inherited members of _OcorrenciaVinculo to COM through an AutoDual interface.
Imports System.Runtime.InteropServices

<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class OcorrenciaVinculo
  Inherits _OcorrenciaVinculo

End Class
