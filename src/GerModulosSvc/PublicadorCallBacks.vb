' Forwards the events of a CmdExecutor to the WCF client that made the current call. Assigning
' Executor attaches the handlers through WithEvents, so it must be set before Executar runs; each
' handler wraps the message in an AcaoDetalhes and sends it over the callback channel.
Imports GER.UAU.GerModulos

Public Class PublicadorCallBacks
    Private WithEvents _Executor As CmdExecutor
    Private _erros As String
    Private ObjetoCallBack As IWCFClientCallback

    Public Property Executor() As CmdExecutor
        Get
            Return _Executor
        End Get
        Set(ByVal value As CmdExecutor)
            _Executor = value
        End Set
    End Property

    Private Sub _Executor_ErroAtualizandoArquivo(ByVal MensagemErro As String) Handles _Executor.ErroAtualizandoArquivo
        ' The channel is read again from OperationContext.Current at each event, so events must be
        ' raised on the thread serving the WCF request.
        ObjetoCallBack = System.ServiceModel.OperationContext.Current.GetCallbackChannel(Of IWCFClientCallback)()
        Dim detalhe As New AcaoDetalhes(TipoAcaoNoficada.ErroOcorrido, MensagemErro)
        ObjetoCallBack.NotificarEvento2(detalhe)
    End Sub

    Private Sub Executor_ExecutarAcao(ByVal Acao As String) Handles _Executor.ExecutarAcao
        ObjetoCallBack = System.ServiceModel.OperationContext.Current.GetCallbackChannel(Of IWCFClientCallback)()
        ObjetoCallBack.NotificarEvento2(New AcaoDetalhes(TipoAcaoNoficada.AcaoExecutada, Acao))
    End Sub

    ''' <summary>
    ''' Reads OperationContext.Current, so creating this object outside a WCF operation raises
    ''' NullReferenceException.
    ''' </summary>
    Public Sub New()
        ObjetoCallBack = System.ServiceModel.OperationContext.Current.GetCallbackChannel(Of IWCFClientCallback)()
    End Sub
End Class
