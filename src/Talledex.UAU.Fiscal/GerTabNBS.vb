' Manages the NBS code table TabNBS: lookup by key, listing by status, insert-or-update keyed on
' Codigo_nbs, and a delete guarded by a usage check against CodigoServicoFiscal. Each call uses a
' new repository object and rethrows exceptions unchanged.
Imports Talledex.UAU.Repositorio

<ComClass()> Public Class GerTabNBS

    Public Function BuscarNBSPorCodigo(Codigo As String) As TabNBS
        Dim objDados As New TabNBS
        Try
            objDados.LoadByPrimaryKey(Codigo)
            BuscarNBSPorCodigo = objDados
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Status 2 loads every row. Other values filter AtInat_nbs to that value, with UseParameter
    ''' turned off.
    ''' </summary>
    Public Function BuscarNBSPorStatus(Status As Byte) As TabNBS
        Dim objDados As New TabNBS
        Try

            If Status <> 2 Then
                With objDados
                    .Where.AtInat_nbs.UseParameter = False
                    .Where.AtInat_nbs.Value = Status
                End With
            End If

            objDados.Query.Load()
            BuscarNBSPorStatus = objDados
        Catch ex As Exception
            Throw
        End Try
    End Function

    Public Sub GravarDados(infoNBS As TabNBSInfo)
        Dim objCode As New TabNBS

        Try
            ' Inserts when the key load finds no row; otherwise updates the existing row in place.
            objCode.LoadByPrimaryKey(infoNBS.Codigo_nbs)

            If objCode.DefaultView.EOF Then
                objCode.Insert(infoNBS)
            Else
                objCode.Alter(infoNBS)
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Function ExcluirCodigoServico(CodigoNBS As String) As String
        Dim strSql As String = String.Empty
        Dim mensagem As New Text.StringBuilder
        Dim objCode As New TabNBS
        Dim objCSF As New CodigoServicoFiscal

        Try
            ' Single quotes in the code are doubled so the value can sit inside the SQL string
            ' literal.
            strSql = String.Format("SELECT CodigoNbs_csf FROM CodigoServicoFiscal" & _
                                   " WHERE CodigoNbs_csf = '{0}'", Replace(CodigoNBS, "'", "''"))

            objCSF.loadDefaultView(strSql)

            ' A matching CodigoNbs_csf row produces a message ending in a line break and skips the
            ' delete. An empty return means the NBS row was deleted.
            If Not objCSF.DefaultView.EOF Then
                mensagem.AppendFormat("O código NBS {0} está sendo utilizado no cadastro de código de serviço fiscal. Remova a associação antes de excluir.", CodigoNBS)
                mensagem.AppendLine()
            End If

            If mensagem.Length = 0 Then
                objCode.Delete(CodigoNBS)
            End If

            Return mensagem.ToString
        Catch ex As Exception
            Throw
        End Try
    End Function
End Class
