' Adds no members; AutoDual exposes the inherited ones to COM clients.
Imports System.Runtime.InteropServices

<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class ListaPrecoReferenciaObrasExcluidas
	Inherits _ListaPrecoReferenciaObrasExcluidas

End Class
