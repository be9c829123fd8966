<ComClass()>
Public Class DTODadosFormularioMensagem 'DATA TRANSFER OBJECT
    Implements IDisposable
#Region "PROPRIEDADES"
    ''' <summary>
    ''' This is 190 unless the caller sets it.
    ''' </summary>
    Public Property QuantidadeCaracterPorLinha As Integer = 190

    Public Property CodigoEmpresa As Integer
    Public Property CodigoObra As String
    Public Property CodigoFuncionario As Integer
    Public Property NomeFuncionario As String
    Public Property DescricaoCampoChave As String
    Public Property ValorCampoChave As String
    Public Property MensgemInicial As String
    Public Property FormatarEmColunas As Boolean
    Public Property MontarCabecalho As Boolean
    Public Property PreencheDadosFuncionario As Boolean
    Public Property AdicionaQuebraDeLinha As Boolean
    ''' <summary>
    ''' Retorna uma string com os dados do funcionário separados por pipe.
    ''' Exemplo: código|nome|empresa|obra
    ''' </summary>
    ''' <returns></returns>
    Public ReadOnly Property DadosFuncionarioFormatado As String
        Get
            ' The key value is added as a fifth field only when it is set. For example, 12, NOME,
            ' 1, OB01 gives "12|NOME|1|OB01".
            If String.IsNullOrEmpty(Me.ValorCampoChave) Then
                ' The line break goes before the data, not after it.
                Return String.Format(If(Me.AdicionaQuebraDeLinha, vbNewLine, "") & "{0}|{1}|{2}|{3}", _
                                     CodigoFuncionario, NomeFuncionario, _
                                     CodigoEmpresa, CodigoObra)
            Else
                Return String.Format(If(Me.AdicionaQuebraDeLinha, vbNewLine, "") & "{0}|{1}|{2}|{3}|{4}", _
                              CodigoFuncionario, NomeFuncionario, _
                              CodigoEmpresa, CodigoObra, ValorCampoChave)
            End If


        End Get
    End Property

    ''' <summary>
    ''' Inicializa a string com pipes e sem vazios para posicionar os dados
    ''' </summary>
    ''' <returns></returns>
    Protected Friend Shared Function DadosFormatadosEmBranco(ByVal considerarPosicaoChave As Boolean) As String
        ' This returns "||||" (five empty fields) or "|||" (four), matching the field count of
        ' DadosFuncionarioFormatado with and without a key.
        If considerarPosicaoChave Then
            Return String.Format("{0}|{1}|{2}|{3}|{4}", String.Empty, String.Empty, String.Empty, String.Empty, String.Empty)
        Else
            Return String.Format("{0}|{1}|{2}|{3}", String.Empty, String.Empty, String.Empty, String.Empty)

        End If
    End Function

#End Region

#Region "Destruturores"

    Private disposedValue As Boolean ' Para detectar chamadas redundantes

    ' IDisposable
    Protected Overridable Sub Dispose(ByVal disposing As Boolean)
        If Not Me.disposedValue Then
            Me.disposedValue = True
        End If
    End Sub

    ' Este código é adicionado por Visual Basic para implementar corretamente o padrão de Descartável.
    Public Sub Dispose() Implements IDisposable.Dispose
        ' Não altere este código. Coloque o código de limpeza acima em Dispose(ByVal disposing As Boolean).
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub

#End Region

End Class
