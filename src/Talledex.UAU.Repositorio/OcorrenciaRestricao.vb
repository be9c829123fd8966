' Publishes the inherited members of _OcorrenciaRestricao to COM through an AutoDual interface.
Imports System.Runtime.InteropServices

<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class OcorrenciaRestricao
	Inherits _OcorrenciaRestricao

End Class
