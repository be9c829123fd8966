<ComClass()>
Public Class EnumeradoresGerais
    Implements IDisposable

    Public Enum EnHistoricoESocial
        S1000 = 0
        S1005 = 1
        S1020 = 2
        S1070 = 3
        S1060 = 4
    End Enum

    ''' <summary>
    ''' Backed by Byte, so every value must stay within 0 to 255. Zero, NaoInfomado, is what an
    ''' unset field of this type holds.
    ''' </summary>
    Public Enum EnAcaoEventoESocial As Byte
        NaoInfomado = 0
        Inclusao = 1
        Alteracao = 2
        Exclusao = 3
        Cancelamento = 4
        Retificacao = 5
        AlteracaoValidade = 6
        Reinicializacao = 7
        Envio = 8

        AlteracaoDtTermino = 9
    End Enum

    Public Enum EnSituacaoEventoESocial
        NaoEnviado = 0
        Enviado = 1
        Pendente = 2
        Aprovado = 3
        Rejeitado = 4
    End Enum

    ''' <summary>
    ''' eSocial codes kept as text, as their columns store them.
    ''' </summary>
    Public Class Esocial
        ''' <summary>TipoLotacao_LotTrib: the codes of the tax allocation types table.</summary>
        Public Class TipoLotacaoTributaria
            Public Const ObraDeConstrucaoCivilEmpreitadaParcialOuSubEmpreitada As String = "02"
        End Class
    End Class

    ''' <summary>
    ''' Zero is Ativo, so an unset field of this type reads as an active employee.
    ''' </summary>
    Public Enum SituacaoFuncionario
        Ativo = 0
        Demitido = 1
        Doente = 2
        Licenciado = 3
        Outros = 4
        EmDemissao = 5
        EmFerias = 6
        RescisaoComplementar = 7
        TerminoDeVinculo = 8
    End Enum

#Region "IDisposable Support"
    Private disposedValue As Boolean

    ''' <summary>
    ''' Holds no resources. It only records disposal, so repeated calls do nothing further.
    ''' </summary>
    Protected Overridable Sub Dispose(disposing As Boolean)
        If Not Me.disposedValue Then
            If disposing Then
            End If
        End If
        Me.disposedValue = True
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Não altere este código. Coloque o código de limpeza no Dispose(disposing As Boolean).
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub
#End Region
End Class
