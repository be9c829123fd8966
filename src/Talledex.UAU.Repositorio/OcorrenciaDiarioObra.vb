Imports System.Runtime.InteropServices

''' <summary>
''' COM-visible through AutoDual. Every member comes from _OcorrenciaDiarioObra.
''' </summary>
<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class OcorrenciaDiarioObra
	Inherits _OcorrenciaDiarioObra

End Class
