' Loads a row by its string primary key into this instance and returns nothing, so results are
' read from the object.
Imports System.Runtime.InteropServices

<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class MarcaModelo
	Inherits _MarcaModelo

#Region "Consultar..."

	Public Sub ConsultarPorChave(ByVal codigo As String)

		Try
			LoadByPrimaryKey(codigo)

		Catch ex As Exception
			Throw
		End Try

	End Sub

#End Region

End Class
