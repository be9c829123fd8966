Namespace DTOs
''' <summary>
''' ComClass publishes these properties to COM clients by name.
''' </summary>
<ComClass()> _
Public Class DTOPopupFiscal
    Implements IDisposable

    Public Property HistoricoLancamentoContabilVenda As String
    Public Property HistoricoLancamentoContabilParcela As String
    Public Property HistoricoLancamentoContabilJurosCorrecao As String
    Public Property ValorProvisaoCurtoCessao As Double
    Public Property ValorProvisaoLongoCessao As Double
    Public Property ValorProvisaoCurto As Double
    Public Property ValorProvisaoLongo As Double
    Public Property EnviarSpedPisCofins As Short
    ''' <summary>
    ''' TributadoPeloRet is a Boolean flag and TributacaoRET is free text. They are set
    ''' independently, and nothing here keeps them in agreement.
    ''' </summary>
    Public Property TributadoPeloRet As Boolean
    Public Property TributacaoRET As String
    Public Property CodigoServico As String


#Region "Membros IDisposable"

    ''' <summary>
    ''' Holds no resources. Dispose only sets this flag, so repeated calls do nothing and the
    ''' properties stay usable afterward.
    ''' </summary>
    Private disposedValue As Boolean ' Para detectar chamadas redundantes

    ' Esse código é adicionado por Visual Basic para implementar corretamente o padrão descartável.
    Protected Overridable Sub Dispose(ByVal disposing As Boolean)
        If Not Me.disposedValue Then
            If disposing Then
                ' coloque aqui o código que libera recursos gerenciados.

            End If

            ' coloque aqui o código que libera recursos não gerenciados compartilhados.

        End If
        Me.disposedValue = True
    End Sub

    ' Esse código é adicionado por Visual Basic para implementar corretamente o padrão descartável.
    Public Sub Dispose() Implements IDisposable.Dispose
        ' Não altere este código.  Coloque o código de limpeza em Dispose(ByVal disposing As Boolean).
        Dispose(True)
    End Sub

#End Region
End Class
End Namespace
