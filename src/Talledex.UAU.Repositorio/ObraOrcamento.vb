' Publishes the inherited members of _ObraOrcamento to COM through an AutoDual interface.
Imports System.Runtime.InteropServices

<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class ObraOrcamento
	Inherits _ObraOrcamento

End Class
