Imports System.Runtime.InteropServices

''' <summary>
''' COM-visible through AutoDual. Every member comes from _Ocorrencia.
''' </summary>
<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class Ocorrencia
	Inherits _Ocorrencia

End Class
