' Adds no members and shares the _MascaraPlcEmp base with MascaraPlcEmp; AutoDual exposes it to
' COM.
Imports System.Runtime.InteropServices

<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class Mascaras
	Inherits _MascaraPlcEmp

End Class
