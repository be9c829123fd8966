' Manages the service-code table TabCodigoServicoSRF through its repository object: lookup by key,
' listing by status, insert-or-update, and a delete that runs only when no CodigoServicoFiscal row
' references the code. Each method uses a new repository instance and rethrows exceptions
' unchanged.
Imports Talledex.UAU.Repositorio

<ComClass()> Public Class GerTabCodigoServicoSRF
    Public Function BuscarCodigoServicoPorCodigo(Codigo As String) As TabCodigoServicoSRF
        Dim objDados As New TabCodigoServicoSRF
        Try
            objDados.LoadByPrimaryKey(Codigo)
            BuscarCodigoServicoPorCodigo = objDados
        Catch ex As Exception
            Throw
        End Try
    End Function
    ''' <summary>
    ''' A Status of 2 applies no filter and loads every row. Any other value filters AtInat_csrf to
    ''' that value, with UseParameter turned off.
    ''' </summary>
    Public Function BuscarCodigoServicoPorStatus(Status As Byte) As TabCodigoServicoSRF
        Dim objDados As New TabCodigoServicoSRF
        Try

            If Status <> 2 Then
                With objDados
                    .Where.AtInat_csrf.UseParameter = False
                    .Where.AtInat_csrf.Value = Status
                End With
            End If

            objDados.Query.Load()
            BuscarCodigoServicoPorStatus = objDados
        Catch ex As Exception
            Throw
        End Try
    End Function
    Public Sub GravarDados(infotabServico As TabCodigoServicoSRFInfo)
        Dim objCode As New TabCodigoServicoSRF

        Try
            ' Insert or update is chosen by whether the primary-key load finds a row, so saving an
            ' existing Codigo_csrf overwrites it.
            objCode.LoadByPrimaryKey(infotabServico.Codigo_csrf)

            If objCode.DefaultView.EOF Then
                objCode.Insert(infotabServico)
            Else
                objCode.Alter(infotabServico)
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Function ExcluirCodigoServico(CodigoServicoPrestado As String) As String
        Dim strSql As String = String.Empty
        Dim mensagem As New Text.StringBuilder
        Dim objCSF As New CodigoServicoFiscal
        Dim objCode As New TabCodigoServicoSRF

        Try
            strSql = String.Format("SELECT CodigoCsrf_csf AS CodigoServicoPrestado FROM CodigoServicoFiscal " & _
                                   " WHERE CodigoCsrf_csf = '{0}'", Replace(CodigoServicoPrestado, "'", "''"))
            objCSF.loadDefaultView(strSql)

            ' A reference from CodigoServicoFiscal blocks the delete. The returned text is empty
            ' when the row was deleted and holds the reason otherwise.
            If Not objCSF.DefaultView.EOF Then mensagem.AppendFormat("O código {0} está sendo utilizado no cadastro de código de serviço fiscal.", CodigoServicoPrestado)

            If mensagem.Length = 0 Then
                objCode.Delete(CodigoServicoPrestado)
            End If
            Return mensagem.ToString
        Catch ex As Exception
            Throw
        End Try
    End Function
End Class
