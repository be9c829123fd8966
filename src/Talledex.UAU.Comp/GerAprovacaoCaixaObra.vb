''' <summary>
''' Stores the given caixa de obra approval data as a new record through the AprovacaoCaixaObra
''' repository and reports success in a ResultadoExecucao.
''' </summary>
<ComClass()> Public Class GerAprovacaoCaixaObra
    Implements IDisposable

#Region "Atributos"
    Private disposedValue As Boolean
#End Region

    ''' <summary>
    ''' Recusar uma solicitação de adiantamento de caixa de obras
    ''' </summary>
    ''' <param name="recusarAprovacao">Dados da Recusa</param>
    Public Function RecusarSolicitacaoCxObra(ByVal recusarAprovacao As Repositorio.AprovacaoCaixaObraInfo) As ResultadoExecucao
        Dim dalAprovacaoCaixaObra As New Talledex.UAU.Repositorio.AprovacaoCaixaObra
        Dim resultadoExecucao As New ResultadoExecucao
        Try
            dalAprovacaoCaixaObra.Insert(recusarAprovacao)
            ' Sucesso is set only after Insert returns, so a failed insert reaches the caller as
            ' an exception, not a false result.
            resultadoExecucao.Sucesso = True

            Return resultadoExecucao
        Catch ex As Exception
            ' A bare Throw keeps the original stack trace.
            Throw
        End Try
    End Function

    Protected Overridable Sub Dispose(disposing As Boolean)
        ' No resources are released; only the disposed flag is recorded.
        If Not disposedValue Then
        End If
        disposedValue = True
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Dispose(True)
    End Sub
End Class
