' Publishes the inherited members of _ObraBlocoEtapa to COM through an AutoDual interface.
Imports System.Runtime.InteropServices

<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class ObraBlocoEtapa
	Inherits _ObraBlocoEtapa

End Class
