Imports System.Runtime.InteropServices

''' <summary>
''' COM-visible through AutoDual. Every member comes from _ObrasConfig.
''' </summary>
<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class ObrasConfig
	Inherits _ObrasConfig

End Class
