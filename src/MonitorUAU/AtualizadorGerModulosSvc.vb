' Stops the UAUGerModuloSvc Windows service, copies each requested file over its same-named
' counterpart in this application's directory when the source version is newer, then restarts the
' service. Starting and stopping use retry loops that poll a fresh ServiceController and sleep
' between attempts. Failures are sent to the calling WCF client through its callback channel as
' ErroOcorrido notifications, and the update then returns False.
Imports Microsoft.VisualBasic
Imports System
Imports System.IO
Imports System.ServiceProcess
Imports System.ServiceModel
Imports System.Threading


Public Class AtualizadorGerModulosSvc
    Implements IAtualizadorGerModulosSvc

    ''' <summary>
    ''' Fetches the caller's callback channel once and keeps it in a Static local, so later calls on
    ''' the same service instance reuse the first channel obtained.
    ''' </summary>
    Private Function ObJetoREtornoCallback() As IWCFClientCallback
        Static callbackRetorno As IWCFClientCallback
        If callbackRetorno Is Nothing Then
            callbackRetorno = OperationContext.Current.GetCallbackChannel(Of IWCFClientCallback)()
        End If
        Return callbackRetorno
    End Function

    '' Define variável que terá a instância
    Private Const SERVICOGerModulosSVC As String = "UAUGerModuloSvc"
    Dim GerModulosServiceController As New ServiceController()

    Public Function AtualizarGerModulos(ArquivosDeORigem() As String) As Boolean Implements IAtualizadorGerModulosSvc.AtualizarGerModulos

        Try
            Dim VersaoAtual As String = String.Empty
            Dim VersaoNova As String = String.Empty
            Dim ManipulaçãoArquivos As New ManipulacaoArquivos()
            'é copiado os arquivos do diretório obhem aactual do GerModulos
            'Mata o serviço do GerModulos

            If PararServicoGerModulos() Then
                For Each item As String In ArquivosDeORigem
                    Try
                        VersaoNova = ManipulaçãoArquivos.ObterVersaoArquivo(item)
                        ' The installed copy is looked up by file name in this application's own
                        ' directory.
                        VersaoAtual = ManipulaçãoArquivos.ObterVersaoArquivo(My.Application.Info.DirectoryPath & "\" & Path.GetFileName(item))

                        If String.IsNullOrEmpty(VersaoAtual) OrElse (Not String.IsNullOrEmpty(VersaoNova) AndAlso New Version(VersaoAtual) < New Version(VersaoNova)) Then
                            FileCopy(item, My.Application.Info.DirectoryPath & "\" & Path.GetFileName(item))
                        End If
                    Catch ex As Exception
                        ' Rethrowing ends the loop, so later files are not copied; the outer catch
                        ' then restarts the service and notifies the client.
                        Throw New ApplicationException("NÃO foi possível atualizar o serviço UAUGerModulosSvc . Erro ao copiar o arquivo:" + item + ex.Message)
                    End Try

                Next

                Return IniciarSErvicoGerModulos()
            Else

                'gera um erro informando que o GerModulos não pode ser terminado
                Dim ObjetoCallBack As IWCFClientCallback = OperationContext.Current.GetCallbackChannel(Of IWCFClientCallback)()
                ObjetoCallBack.NotificarEvento2(
                            New AcaoDetalhes(TipoAcaoNoficada.ErroOcorrido,
                                              "Não foi possível parar o serviço UAUGerModulosSvc, o serviço será atulizado posteriormente. Se essa mensagem se aparecer frequentemente avise ao administrador do sistema"))

                Return False
            End If

        Catch ex As Exception
            ' Restarts the service even after a copy failure so it is not left stopped. A restart
            ' error is sent before the original error, and the function then ends without Return,
            ' yielding False.
            Try
                IniciarSErvicoGerModulos()
            Catch exInicio As Exception
                ObJetoREtornoCallback().NotificarEvento2(New AcaoDetalhes(TipoAcaoNoficada.ErroOcorrido, exInicio.Message))
            End Try
            ObJetoREtornoCallback().NotificarEvento2(New AcaoDetalhes(TipoAcaoNoficada.ErroOcorrido, ex.Message))
        End Try

    End Function

    Sub New()
        ' Inicializa o serviço selecionado
        Me.GerModulosServiceController.ServiceName = "GerModuloSvc"

    End Sub

    Private Function IniciarSErvicoGerModulos() As Boolean

        ' The counter reaches 1 to 4 after each pass and the loop continues while it is at most 3.
        ' That allows up to four attempts, with a 3-second wait after each Start or Continue.
        Dim ContadorTentativas As Int16 = 0

        Try
            Do
                ' Define o serviço que desejamos iniciar
                GerModulosServiceController = New ServiceController()
                ' A new controller is created on each pass because a ServiceController keeps the
                ' status it first read.
                GerModulosServiceController.ServiceName = SERVICOGerModulosSVC

                ' Verifica se o serviço necessita ser iniciado
                If GerModulosServiceController.Status = ServiceControllerStatus.Running Then
                    Return True

                ElseIf GerModulosServiceController.Status = ServiceControllerStatus.Paused Then
                    'Retoma a execução
                    GerModulosServiceController.[Continue]()
                    Thread.Sleep(3000)
                ElseIf GerModulosServiceController.Status = ServiceControllerStatus.Stopped Then
                    ' Inicia o serviço selecionado
                    GerModulosServiceController.Start()
                    Thread.Sleep(3000)
                Else
                    ' Pending or other states end the retries at once, and the final check below
                    ' decides the result.
                    Exit Do
                End If

                ContadorTentativas += 1
            Loop While (ContadorTentativas) <= 3

            GerModulosServiceController = New ServiceController()
            GerModulosServiceController.ServiceName = SERVICOGerModulosSVC
            If GerModulosServiceController.Status = ServiceControllerStatus.Running Then
                Return True
            Else
                Return False
            End If

        Catch ex As Exception
            ' Any failure, such as reading the status of a service that is not installed, is
            ' rethrown with instructions for starting the service by hand.
            Throw New ApplicationException("Não foi possível INICIAR o serviço UAUGerModulosSVC. O UAU pode ser usado normalmente, mas para garantir que o sistema continue atualizado , vá em Painel de Controle, serviços, e inicie o serviço manualmente " + ex.Message)
        End Try

    End Function

    ''' <summary>
    ''' Mirrors the start routine with up to four Stop attempts and 3-second waits. It leaves as
    ''' soon as a fresh controller reports Stopped, then returns whether the service ended up
    ''' stopped.
    ''' </summary>
    Private Function PararServicoGerModulos() As Boolean
        Dim ContadorTentativas As Int16 = 0

        Try
            Do
                ' Define o serviço que desejamos parar

                GerModulosServiceController = New ServiceController()
                GerModulosServiceController.ServiceName = SERVICOGerModulosSVC


                ' Verificar se o serviço está rodando
                If GerModulosServiceController.Status <> ServiceControllerStatus.Stopped Then
                    ' Pára o serviço selecionado
                    GerModulosServiceController.[Stop]()
                    Thread.Sleep(3000)
                Else
                    Exit Do
                End If

                ContadorTentativas += 1
            Loop While (ContadorTentativas) <= 3


            GerModulosServiceController = New ServiceController()
            GerModulosServiceController.ServiceName = SERVICOGerModulosSVC
            If GerModulosServiceController.Status = ServiceControllerStatus.Stopped Then
                Return True
            Else
                Return False
            End If

        Catch ex As Exception

            Throw New ApplicationException("Erro ao tentar parar o serviço UAUGerModulosSvc. o serviço não foi atualizado." + ex.Message)
        End Try

    End Function

End Class
