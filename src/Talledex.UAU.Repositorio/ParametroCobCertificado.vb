' Publishes the inherited members of _ParametroCobCertificado to COM through an AutoDual
' interface.
Imports System.Runtime.InteropServices

<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class ParametroCobCertificado
  Inherits _ParametroCobCertificado

End Class
