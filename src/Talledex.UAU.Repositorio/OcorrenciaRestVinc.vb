' Publishes the inherited members of _OcorrenciaRestVinc to COM through an AutoDual interface.
Imports System.Runtime.InteropServices

<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class OcorrenciaRestVinc
	Inherits _OcorrenciaRestVinc

End Class
