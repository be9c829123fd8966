' Runs caller-supplied SQL through LoadFromSql and returns that call's Boolean unchanged;
' exceptions propagate with their stack trace.
Imports System.Runtime.InteropServices

<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class ManifestoEletronico
	Inherits _ManifestoEletronico

	Public Function LoadByPersonalizado(ByVal consulta As String) As Boolean

		Try
			If Me.LoadFromSql(consulta) Then
				Return True
			Else
				Return False
			End If

		Catch ex As Exception
			Throw
		End Try

	End Function

End Class
