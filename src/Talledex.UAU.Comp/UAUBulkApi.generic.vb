' Turns a list of objects into a DataTable and loads it through BulkInsert. Columns come from the
' public properties of the first element's runtime type. Each item then becomes one row, read from
' its private fields, and the table is passed on with the caller's transaction, connection and
' close flag unchanged.
Imports System.Data.SqlClient
Imports Talledex.UAU.DAL

Partial Public Class UAUBulkApi

    <System.Runtime.InteropServices.ComVisible(False)>
    Public Sub BulkInsertByListInfo(Of T)(ByVal listInfo As List(Of T),
                                                 ByVal table As String,
                                                 Optional transacao As SqlTransaction = Nothing,
                                                 Optional Conexao As SqlConnection = Nothing,
                                                 Optional fecharTransacao As Boolean = True)
        ' A fresh instance has no database name, so BulkInsert uses the table name without a
        ' database prefix.
        Dim bulkApi As New UAUBulkApi
        Try
            ' An empty list returns before any connection is opened or transaction committed.
            If listInfo.Count = 0 Then
                Exit Sub
            End If

            Dim InfPrimer As T = listInfo(0)
            Dim tipo As Type = InfPrimer.GetType()

            Dim dataTable As New DataTable(tipo.Name)

            Dim properties() = tipo.GetProperties()
            For Each prop In properties
                ' Nullable types are unwrapped, so Integer? becomes an Integer column.
                dataTable.Columns.Add(New DataColumn(prop.Name, If(Nullable.GetUnderlyingType(prop.PropertyType), prop.PropertyType)))
            Next

            For Each info As T In listInfo
                Dim row As DataRow = dataTable.NewRow
                For Each prop As Reflection.PropertyInfo In tipo.GetProperties()
                    ' Needs a backing field "_" plus the property name, matched
                    ' case-insensitively; for example, property Codigo reads _codigo.
                    Dim value As Object = info.GetType.GetField("_" & prop.Name, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.IgnoreCase Or Reflection.BindingFlags.Instance).GetValue(info)
                    If value Is Nothing Then
                        row(prop.Name) = DBNull.Value
                    Else
                        row(prop.Name) = value
                    End If
                Next
                dataTable.Rows.Add(row)
            Next

            ' BulkInsert clears and disposes the table.
            bulkApi.BulkInsert(dataTable, table, transacao, Conexao, fecharTransacao)
        Catch ex As Exception
            Throw
        End Try
    End Sub

End Class
