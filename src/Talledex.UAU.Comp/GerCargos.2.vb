' Saves a CBO occupation-code record from the given code and description, inserting it when the
' list has no entry with that code and altering it otherwise.
Imports System.Data.SqlClient
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.Infra

Partial Public Class GerCargos
    Private Sub InserirAlterarCargoCBO(ByVal codigo As String, ByVal descricao As String, ByVal lista As List(Of Repositorio.CargoCBOInfo))
        Dim cbo As New CargoCBO
        Dim cboInfo As New CargoCBOInfo

        Try
            cboInfo.Codigo_Cbo = codigo
            cboInfo.Descricao_Cbo = descricao

            ' AndAlso binds tighter than OrElse, so an empty list or a list without a matching
            ' code inserts; a list holding "1234" with codigo "1234" alters.
            If lista.Count > 0 AndAlso lista.Where(Function(c) c.Codigo_Cbo = codigo).ToList.Count = 0 OrElse lista.Count = 0 Then
                cbo.Insert(cboInfo)
            Else
                cbo.Alter(cboInfo)
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub
End Class
