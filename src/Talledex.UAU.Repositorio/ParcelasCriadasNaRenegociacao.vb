' Publishes the inherited members of _ParcelasCriadasNaRenegociacao to COM through an AutoDual
' interface.
Imports System.Runtime.InteropServices

<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class ParcelasCriadasNaRenegociacao
	Inherits _ParcelasCriadasNaRenegociacao

End Class
