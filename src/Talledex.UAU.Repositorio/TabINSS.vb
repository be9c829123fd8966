' Declares a class with an AutoDual COM interface whose loadDefaultView hands caller SQL to the
' inherited LoadFromSql and rethrows any exception.
Imports Talledex.UAU.DAL
Imports System.Runtime.InteropServices
Imports Talledex.UAU.Componente.CustomForms

<ClassInterface(ClassInterfaceType.AutoDual)> _
Public Class TabINSS
	Inherits _TabINSS

	Public Sub loadDefaultView(ByVal sql As String)
		Try
			LoadFromSql(sql)
		Catch ex As Exception
			Throw
		End Try
	End Sub
End Class
