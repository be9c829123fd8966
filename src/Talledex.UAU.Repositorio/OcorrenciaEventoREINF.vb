' Publishes the inherited members of _OcorrenciaEventoREINF to COM through an AutoDual interface.
Imports System.Runtime.InteropServices

<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class OcorrenciaEventoREINF
	Inherits _OcorrenciaEventoREINF

End Class
