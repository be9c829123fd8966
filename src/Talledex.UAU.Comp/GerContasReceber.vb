Imports Talledex.UAU.Repositorio
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL
Imports UAUADODB

''' <summary>
''' Exposed to COM through ComClass, so its public members form the interface that COM callers see.
''' Changing a signature changes that interface.
''' </summary>
<ComClass()> _
Public Class GerContasReceber
    Implements IDisposable

#Region "Inicializacao"
    Private disposedValue As Boolean
#End Region

#Region "Implementacoes de [GerContasReceber]"
    ''' <summary>
    ''' Consulta o contas receber por chave.
    ''' </summary>
    ''' <param name="codEmpresa">The cod empresa.</param>
    ''' <param name="numParcela">The num parcela.</param>
    ''' <param name="numParcelaGer">The num parcela ger.</param>
    ''' <param name="numVenda">The num venda.</param>
    ''' <param name="codObra">The cod obra.</param>
    ''' <param name="tipo">The tipo.</param>
    ''' <returns>Contas a Receber</returns>
    Public Function ConsultarContasReceberPorChave(ByVal codEmpresa As Int16, ByVal numParcela As Integer, ByVal numParcelaGer As Integer, ByVal numVenda As Integer, ByVal codObra As String, ByVal tipo As String) As ContasReceber
        Dim contasReceberRepo As New ContasReceber()
        Try
            ' numParcelaGer is passed ahead of numParcela, the reverse of this method's own
            ' parameter order. Keep that order if either signature changes.
            contasReceberRepo.LoadByPrimaryKey(codEmpresa, numParcelaGer, numParcela, numVenda, codObra, tipo)
            Return contasReceberRepo
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    Public Function ConsultarTiposParcela() As Parcelas
        Try
            Dim tiposParcela As New Parcelas()
            ' Loads every installment type with no filter.
            tiposParcela.LoadAll()
            Return tiposParcela
        Catch ex As Exception
            Throw
        End Try
    End Function

#End Region

#Region "Implementacoes de [_GerContasReceber]"
    Protected Overridable Sub Dispose(disposing As Boolean)
        If Not Me.disposedValue Then
            ' O chamado por usuários.
            If disposing Then
                ' Liberar outros recursos (objetos gerenciados)
            End If
            ' O espaço para liberar seus próprios recursos (objetos não gerenciados)
            ' os grandes campos definidos para null.
        End If
        ' Set even when it is already true, so repeated Dispose calls do nothing further.
        Me.disposedValue = True
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Dispose(True)
    End Sub

#End Region

End Class
