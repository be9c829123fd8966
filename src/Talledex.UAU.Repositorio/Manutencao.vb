' Only adds a parameterless constructor calling the base one; AutoDual exposes it to COM.
Imports System.Runtime.InteropServices
<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class Manutencao
	Inherits _Manutencao

#Region " Constructors "

	Public Sub New()
		MyBase.New()
	End Sub

#End Region

End Class
