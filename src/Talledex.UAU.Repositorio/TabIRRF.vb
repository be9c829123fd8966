' The AutoDual class exposes loadDefaultView, which passes the caller's SQL unchanged to the
' inherited LoadFromSql and rethrows any exception.
Imports Talledex.UAU.DAL
Imports System.Runtime.InteropServices
Imports Talledex.UAU.Componente.CustomForms

<ClassInterface(ClassInterfaceType.AutoDual)> _
Public Class TabIRRF
	Inherits _TabIRRF

	Public Sub loadDefaultView(ByVal sql As String)
		Try
			LoadFromSql(sql)
		Catch ex As Exception
			Throw
		End Try
	End Sub
End Class
