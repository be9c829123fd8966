' Publishes the inherited members of _OcorrenciaLoteEventoREINF to COM through an AutoDual
' interface.
Imports System.Runtime.InteropServices

<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class OcorrenciaLoteEventoREINF
	Inherits _OcorrenciaLoteEventoREINF

End Class
