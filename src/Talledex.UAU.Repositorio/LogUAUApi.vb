' Loads log rows in ascending Id_luapi order with SELECT TOP queries against the table named by
' QuerySource.
Imports System.Runtime.InteropServices
Imports System.Text

<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class LogUAUApi
	Inherits _LogUAUApi

#Region "LoadBy..."

	Public Function LoadByTopOne() As Boolean

		Try

			Dim query As New StringBuilder
			Dim tabela As String = Me.QuerySource

			' The trailing space keeps the table name apart from the ORDER BY fragment, so only
			' the lowest Id_luapi row loads.
			query.AppendFormat("SELECT TOP 1 * FROM {0} ", tabela)
			query.AppendFormat("ORDER BY Id_luapi")

			Return LoadFromSql(query.ToString)

		Catch ex As Exception
			Throw
		End Try

	End Function

	Public Function LoadByQuantidade(ByVal quantidade As Integer) As Boolean

		Try

			Dim query As New StringBuilder
			Dim tabela As String = Me.QuerySource

			' For quantidade 5 this builds SELECT TOP 5 * FROM the source ORDER BY Id_luapi.
			query.AppendFormat("SELECT TOP {0} * FROM {1} ", quantidade, tabela)
			query.AppendFormat("ORDER BY Id_luapi")

			Return LoadFromSql(query.ToString)

		Catch ex As Exception
			Throw
		End Try

	End Function

#End Region

End Class
