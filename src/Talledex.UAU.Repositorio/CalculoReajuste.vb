' COM-facing class over its generated table base that adds only a constructor.
Imports System.Runtime.InteropServices
<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class CalculoReajuste : Inherits _CalculoReajuste
  Public Sub New()
  End Sub
End Class
