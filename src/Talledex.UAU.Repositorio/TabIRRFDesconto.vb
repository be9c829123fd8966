' Adds one method to inherited _TabIRRFDesconto: loadDefaultView, which forwards caller-supplied
' SQL to LoadFromSql and rethrows any exception unchanged.
Imports Talledex.UAU.DAL
Imports System.Runtime.InteropServices
Imports Talledex.UAU.Componente.CustomForms

<ClassInterface(ClassInterfaceType.AutoDual)> _
Public Class TabIRRFDesconto
	Inherits _TabIRRFDesconto

	Public Sub loadDefaultView(ByVal sql As String)
		Try
			LoadFromSql(sql)
		Catch ex As Exception
			Throw
		End Try
	End Sub
End Class
