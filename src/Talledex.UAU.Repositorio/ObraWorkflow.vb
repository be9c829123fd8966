' Publishes the inherited members of _ObraWorkflow to COM through an AutoDual interface.
Imports System.Runtime.InteropServices

<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class ObraWorkflow
	Inherits _ObraWorkflow

End Class
