' Adds one method to inherited _TabIRRFReducao: loadDefaultView, which forwards caller-supplied
' SQL to LoadFromSql and rethrows any exception unchanged.
Imports Talledex.UAU.DAL
Imports System.Runtime.InteropServices
Imports Talledex.UAU.Componente.CustomForms

<ClassInterface(ClassInterfaceType.AutoDual)> _
Public Class TabIRRFReducao
	Inherits _TabIRRFReducao

	Public Sub loadDefaultView(ByVal sql As String)
		Try
			LoadFromSql(sql)
		Catch ex As Exception
			Throw
		End Try
	End Sub
End Class
