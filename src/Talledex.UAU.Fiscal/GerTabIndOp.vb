' Manages the operation-indicator table TabIndicadorOperacao: lookup by key, listing by status,
' insert-or-update keyed on Codigo_tiop, and deletion. Each call builds its own repository object
' and rethrows exceptions unchanged.
Imports Talledex.UAU.Repositorio

<ComClass()> Public Class GerTabIndOp
    Public Function BuscarTabIndOpPorCodigo(Codigo As String) As TabIndicadorOperacao
        Dim objDados As New TabIndicadorOperacao
        Try
            objDados.LoadByPrimaryKey(Codigo)
            BuscarTabIndOpPorCodigo = objDados
        Catch ex As Exception
            Throw
        End Try
    End Function
    ''' <summary>
    ''' Status 2 loads all rows. Any other value filters AtInat_tiop to that value, with
    ''' UseParameter turned off.
    ''' </summary>
    Public Function BuscarIndOpPorStatus(Status As Byte) As TabIndicadorOperacao
        Dim objDados As New TabIndicadorOperacao
        Try

            If Status <> 2 Then
                With objDados
                    .Where.AtInat_tiop.UseParameter = False
                    .Where.AtInat_tiop.Value = Status
                End With
            End If

            objDados.Query.Load()
            BuscarIndOpPorStatus = objDados
        Catch ex As Exception
            Throw
        End Try
    End Function

    Public Sub GravarDados(infoIndOp As TabIndicadorOperacaoInfo)
        Dim objCode As New TabIndicadorOperacao

        Try
            ' An empty result from the primary-key load means insert; otherwise the existing row
            ' is altered.
            objCode.LoadByPrimaryKey(infoIndOp.Codigo_tiop)

            If objCode.DefaultView.EOF Then
                objCode.Insert(infoIndOp)
            Else
                objCode.Alter(infoIndOp)
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Function ExcluirCodigoServico(codigoTiop As String) As String
        Dim strSql As String = String.Empty
        Dim mensagem As New Text.StringBuilder
        Dim objCode As New TabIndicadorOperacao

        Try
            ' mensagem is never filled in this method, so the delete always runs and an empty
            ' string is returned unless Delete throws.
            If mensagem.Length = 0 Then
                objCode.Delete(codigoTiop)
            End If
            Return mensagem.ToString
        Catch ex As Exception
            Throw
        End Try
    End Function
End Class
