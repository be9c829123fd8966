#Region " Imports "

Imports System.Collections.Generic
Imports Talledex.UAU.Fiscal.Fiscal.NFSe
Imports Talledex.UAU.Fiscal.NFSe.Modelos.Nacional.[Enum]
Imports Talledex.UAU.Comp.Utilitarios.Web.XML
Imports Talledex.UAU.Fiscal.Utilitarios
Imports Talledex.UAU.Fiscal.NFSe.Estrutura

#End Region

Namespace NFSe.Estrutura
    ''' <summary>
    ''' Base for cities that take one RPS per file: a lot or a query is split into one service per
    ''' RPS, each serialized, transformed with ArquivoXSLTMunicipio, signed and validated, and
    ''' replies are matched back to those services by position. Cancelling, the period query and lot
    ''' status only report a pending message.
    ''' </summary>
    Public MustInherit Class TalledexServicosNFSeVersao2
        Inherits TalledexServicosNFSe

#Region " Sub New "

        Protected Sub New()
        End Sub

#End Region

#Region " Interface do Serviço "

        ''' <summary>	    
        ''' Serviço enviar cancelamento de uma NFSe
        ''' </summary>	    
        ''' <returns>Caso o serviço seja executado corretamente retorna TRUE ou FALSE caso contrário</returns>
        Public Overrides Function CancelarRpsEnvio(ByVal Empresa_nf As Integer, ByVal Num_nf As Integer, ByVal Motivo As String) As Boolean
            Try
                ' This class offers no cancel service. The call only builds the messages, raises
                ' the pending event and returns False, and CancelarRpsRetorno always returns
                ' False.
                MensagensServicos = New MensagensNFSe(ServicosNFSe.CancelarRPS, NomeMunicipio, EmpresaEscr_nf, Empresa_nf, Num_nf, "")
                MensagensServicos.MensagemPendenciaAdd("Não existe esse serviço para a prefeitura.")
                EventosNFSe.onPendenciasExecucao(MensagensServicos.MensagemPendencia)
            Catch
                ' Throw without an operand rethrows the same exception with its stack trace; these
                ' Catch blocks neither log nor wrap anything.
                Throw
            End Try
            Return False
        End Function

        ''' <summary>
        ''' Serviço retornar cancelamento de uma NFSe
        ''' </summary>
        ''' <returns>Caso o serviço seja executado corretamente retorna TRUE ou FALSE caso contrário</returns>
        Public Overrides Function CancelarRpsRetorno() As Boolean
            Return False
        End Function

        ''' <summary>
        ''' Serviço consultar envio de Lote da RPS
        ''' </summary>
        ''' <returns>Caso o serviço seja executado corretamente retorna TRUE ou FALSE caso contrário</returns>
        Public Overrides Function ConsultarLoteRpsEnvio(ByVal Num_nflt As Integer) As Boolean
            Dim GeradorXML As New XMLSerializador
            Dim GSNFSe As New Talledex.ServicosNFSeTalledex

            Try
                GSNFSe.ServicoExecutar = Fiscal.NFSe.ServicosNFSe.ConsultarLoteRPS
                TotalExecucoes = 10

                'Obtendo informações do lote do envio   
                Dim ConsultarRps As New ServicoLoteRps(Num_nflt, False)

                EventosNFSe.onExecutarAcao("Buscando as informações do lote de RPS para o município " & NomeMunicipio, TotalExecucoes)

                GSNFSe.EnviarLoteRPSSpecified = True
                GSNFSe.EnviarLoteRPS = ConsultarRps.LoteRps

                EventosNFSe.onExecutarAcao("Buscando as informações da empresa para consulta das RPS do lote para o município " & NomeMunicipio, TotalExecucoes)

                ' This and the company check throw before MensagensServicos is set for this call,
                ' so a missing lot or company reaches the caller as an exception, not as a pending
                ' message.
                If Not GSNFSe.EnviarLoteRPS.NumeroLoteSpecified Then Throw New Exception("Não foi localizado o lote de RPS com o número de controle " & Num_nflt)

                'Adicionando informações da Empresa de Escrituração
                GSNFSe.EnviarLoteRPS.PessoaLoteSpecified = True
                GSNFSe.EnviarLoteRPS.PessoaLote = New ServicoEmpresaEnvio(EmpresaEscr_nf).EmpresaEscr

                If Not GSNFSe.EnviarLoteRPS.PessoaLote.CodigoSpecified Then Throw New Exception("Não foi localizado nenhuma informação da empresa de escrituração para executar o serviço de consulta das RPS por lote.")

                MensagensServicos = New MensagensNFSe(GSNFSe.ServicoExecutar, NomeMunicipio, EmpresaEscr_nf, Num_nflt, CInt(GSNFSe.EnviarLoteRPS.NumeroLote))

                EventosNFSe.onExecutarAcao("Verificando as informações do lote que será consultado no município " & NomeMunicipio, TotalExecucoes)

                'Adicionando o objeto do xml na lista de execução
                TalledexServicos.Add(GSNFSe)

                ' The check runs while TalledexServicos holds the whole lot as a single entry;
                ' right after it the list is replaced by one entry per RPS.
                If Not VerificarInformacoesConsultaLoteMunicipio() Then
                    EventosNFSe.onPendenciasExecucao(MensagensServicos.MensagemPendencia)
                    Return False
                End If

                'Limpando lista de objetos para criar as execuções necessárias para cada serviço a ser realizado
                TalledexServicos = New List(Of Talledex.ServicosNFSeTalledex)

                EventosNFSe.onExecutarAcao("Criando o arquivo de consulta das RPS do lote. Aguarde...", TotalExecucoes)

                'Criando objeto com serviço de envio a ser executado
                For Indice As Integer = 0 To GSNFSe.EnviarLoteRPS.ListaRps.Count - 1

                    ' Each RPS of the lot becomes its own service with a one-item ListaRps.
                    ' TalledexServicos, ArquivoXMLTalledex and ArquivoXMLDadosEnvio stay aligned
                    ' by index, which the reply reading relies on. ArquivoXMLTalledex.Item(Indice)
                    ' is the XML just added only while that list starts the loop empty.
                    Dim GSNFSeServico As New Talledex.ServicosNFSeTalledex
                    'Serviço de consulta das RPS do lote
                    GSNFSeServico.EnviarLoteRPSSpecified = True
                    GSNFSeServico.ServicoExecutar = Fiscal.NFSe.ServicosNFSe.ConsultarRPS
                    GSNFSeServico.EnviarLoteRPS.ListaRps.Add(GSNFSe.EnviarLoteRPS.ListaRps(Indice))
                    GSNFSeServico.EnviarLoteRPS.ListaRpsSpecified = True
                    GSNFSeServico.EnviarLoteRPSSpecified = True
                    GSNFSeServico.EnviarLoteRPS.NumeroControle = GSNFSe.EnviarLoteRPS.NumeroControle
                    ' Every per-RPS service carries the lot's control and lot numbers, so the
                    ' reply handling can reach the lot through any entry.
                    GSNFSeServico.EnviarLoteRPS.NumeroLote = GSNFSe.EnviarLoteRPS.NumeroLote

                    'Adicionando Dados para o Arquivo XML que será enviado para o webservice
                    ArquivoXMLTalledex.Add(GeradorXML.Serializar(GSNFSeServico))

                    'Adicionando Dados para o Arquivo XML que será enviado para o webservice de acordo com o layout da prefeitura
                    ArquivoXMLDadosEnvio.Add(NFUtilitarios.ProcessarXMLporXSLT(ArquivoXMLTalledex.Item(Indice), ArquivoXSLTMunicipio))

                    'Adicionando objeto de serviço na execução
                    TalledexServicos.Add(GSNFSeServico)
                Next

                ' Signing takes the service type from Item(0); every entry built in the loop has
                ' ConsultarRPS.
                EventosNFSe.onExecutarAcao("Assinando o arquivo de envio. Aguarde...", TotalExecucoes)

                'Assinando o arquivo de envio
                If Not AssinarArquivoEnvio(TalledexServicos.Item(0).ServicoExecutar) Then
                    EventosNFSe.onPendenciasExecucao(MensagensServicos.MensagemPendencia)
                    Return False
                End If

                EventosNFSe.onExecutarAcao("Validando o arquivo de envio com o modelo da prefeitura. Aguarde...", TotalExecucoes)

                'Realizando a validação com o XSD fornecido pela prefeitura antes do envio
                If Not ValidarArquivoEnvio(GSNFSe.ServicoExecutar) Then
                    EventosNFSe.onPendenciasExecucao(MensagensServicos.MensagemPendencia)
                    Return False
                End If

            Catch
                Throw
            End Try

            Return True
        End Function

        ''' <summary>	    
        ''' Serviço retornar consulta da Lote da RPS
        ''' </summary>	    
        ''' <returns>Caso o serviço seja executado corretamente retorna TRUE ou FALSE caso contrário</returns>
        Public Overrides Function ConsultarLoteRpsRetorno() As Boolean
            ' Lot queries are split into one service per RPS just like sending, so the send reply
            ' handling applies unchanged, including the lot status update and the stored city
            ' message.
            Return EnviarLoteRpsRetorno()
        End Function

        ''' <summary>	    
        ''' Serviço enviar consulta de NFSe emitidas no período	    
        ''' </summary>	    
        ''' <returns>Caso o serviço seja executado corretamente retorna TRUE ou FALSE caso contrário</returns>
        Public Overrides Function ConsultarPeriodoEnvio(ByVal DataInicio As Date, ByVal DataFinal As Date) As Boolean
            Try
                ' The period query is not offered either: only the pending message is raised, then
                ' False is returned.
                MensagensServicos = New MensagensNFSe(ServicosNFSe.ConsultarPeriodo, NomeMunicipio, EmpresaEscr_nf, DataInicio, DataFinal)
                MensagensServicos.MensagemPendenciaAdd("Não existe esse serviço para a prefeitura.")
                EventosNFSe.onPendenciasExecucao(MensagensServicos.MensagemPendencia)
            Catch
                Throw
            End Try
            Return False
        End Function

        ''' <summary>	    
        ''' Serviço retornar consulta de NFSe emitidas no período	    
        ''' </summary>	    
        ''' <returns>Caso o serviço seja executado corretamente retorna TRUE ou FALSE caso contrário</returns>
        Public Overrides Function ConsultarPeriodoRetorno() As Boolean
            Return False
        End Function

        ''' <summary>
        ''' Serviço enviar consulta da RPS
        ''' </summary>
        Public Overrides Function ConsultarRpsEnvio(ByVal Empresa_nf As Integer, ByVal Num_nf As Integer) As Boolean
            Dim GeradorXML As New XMLSerializador
            Dim GSNFSe As New Talledex.ServicosNFSeTalledex

            Try
                GSNFSe.ServicoExecutar = Fiscal.NFSe.ServicosNFSe.ConsultarRPS
                TotalExecucoes = 10

                'Obtendo informações da RPS do envio   
                Dim ConsultarRps As New ServicoRPS(Empresa_nf, Num_nf)

                EventosNFSe.onExecutarAcao("Buscando as informações do lote de RPS para o município " & NomeMunicipio, TotalExecucoes)

                GSNFSe.EnviarLoteRPSSpecified = True
                GSNFSe.EnviarLoteRPS.ListaRpsSpecified = True
                GSNFSe.EnviarLoteRPS.ListaRps.Add(ConsultarRps.ConsultasRps.Rps)

                EventosNFSe.onExecutarAcao("Buscando as informações da empresa para consulta das RPS do lote para o município " & NomeMunicipio, TotalExecucoes)

                If GSNFSe.EnviarLoteRPS.ListaRps.Count = 0 Then Throw New Exception("Não foi localizado nenhuma informação para executar a consulta da RPS de número de controle " & Num_nf & " da empresa " & Empresa_nf & ".")

                'Adicionando informações da Empresa de Escrituração
                GSNFSe.EnviarLoteRPS.PessoaLoteSpecified = True
                GSNFSe.EnviarLoteRPS.PessoaLote = New ServicoEmpresaEnvio(EmpresaEscr_nf).EmpresaEscr

                If Not GSNFSe.EnviarLoteRPS.PessoaLote.CodigoSpecified Then Throw New Exception("Não foi localizado nenhuma informação da empresa de escrituração para executar o serviço de consulta das RPS por lote.")

                MensagensServicos = New MensagensNFSe(GSNFSe.ServicoExecutar, NomeMunicipio, EmpresaEscr_nf, Empresa_nf, Num_nf, GSNFSe.Consultas.Rps.NumeroRPS)

                EventosNFSe.onExecutarAcao("Verificando as informações do lote que será consultado no município " & NomeMunicipio, TotalExecucoes)

                'Adicionando o objeto do xml na lista de execução
                TalledexServicos.Add(GSNFSe)

                If Not VerificarInformacoesConsultaRpsMunicipio() Then
                    EventosNFSe.onPendenciasExecucao(MensagensServicos.MensagemPendencia)
                    Return False
                End If

                ' Item(0) is GSNFSe only when TalledexServicos and ArquivoXMLTalledex were empty
                ' on entry, because this method neither clears nor replaces them.
                EventosNFSe.onExecutarAcao("Criando o arquivo de consulta das RPS do lote. Aguarde...", TotalExecucoes)

                'Adicionando Dados para o Arquivo XML que será enviado para o webservice
                ArquivoXMLTalledex.Add(GeradorXML.Serializar(TalledexServicos.Item(0)))

                'Adicionando Dados para o Arquivo XML que será enviado para o webservice de acordo com o layout da prefeitura
                ArquivoXMLDadosEnvio.Add(NFUtilitarios.ProcessarXMLporXSLT(ArquivoXMLTalledex.Item(0), ArquivoXSLTMunicipio))

                EventosNFSe.onExecutarAcao("Assinando o arquivo de envio. Aguarde...", TotalExecucoes)

                'Assinando o arquivo de envio
                If Not AssinarArquivoEnvio(TalledexServicos.Item(0).ServicoExecutar) Then
                    EventosNFSe.onPendenciasExecucao(MensagensServicos.MensagemPendencia)
                    Return False
                End If

                EventosNFSe.onExecutarAcao("Validando o arquivo de envio com o modelo da prefeitura. Aguarde...", TotalExecucoes)

                'Realizando a validação com o XSD fornecido pela prefeitura antes do envio
                If Not ValidarArquivoEnvio(GSNFSe.ServicoExecutar) Then
                    EventosNFSe.onPendenciasExecucao(MensagensServicos.MensagemPendencia)
                    Return False
                End If

            Catch
                Throw
            End Try

            Return True
        End Function

        ''' <summary>	    
        ''' Serviço retornar consulta da RPS 	    
        ''' </summary>	    
        ''' <returns>Caso o serviço seja executado corretamente retorna TRUE ou FALSE caso contrário</returns>
        Public Overrides Function ConsultarRpsRetorno() As Boolean
            Dim GerenciadorNF As New GerNotaFiscal

            Try
                EventosNFSe.onExecutarAcao("Atualizando as informações de retorno do município " & NomeMunicipio & ". Aguarde...", TotalExecucoes)

                'Lendo arquivo de retorno e atualizando nos objetos
                If Not LerArquivoRetornoPrefeitura() Then
                    EventosNFSe.onPendenciasExecucao(MensagensServicos.MensagemPendencia)
                    Return False
                End If

                ' Only Item(0) and its single RPS are read, matching the one-entry list that
                ' ConsultarRpsEnvio builds.
                If TalledexServicos.Item(0).Retorno.ErrosSpecified Then
                    For Each RegistroErro As Talledex.Mensagens In TalledexServicos.Item(0).Retorno.Erros
                        MensagensServicos.MensagemObservacaoAdd(RegistroErro.Codigo, RegistroErro.Descricao, RegistroErro.Correcao)
                    Next
                    MensagensServicos.MensagemObservacaoAdd("Rps que ocorreu o erro:")
                    MensagensServicos.MensagemObservacaoAdd("Empresa: " & TalledexServicos.Item(0).EnviarLoteRPS.ListaRps.Item(0).Empresa)
                    MensagensServicos.MensagemObservacaoAdd("Número Controle: " & TalledexServicos.Item(0).EnviarLoteRPS.ListaRps.Item(0).CodigoControle)
                    MensagensServicos.MensagemObservacaoAdd("Número da RPS: " & TalledexServicos.Item(0).EnviarLoteRPS.ListaRps.Item(0).NumeroRPS)

                    'Salvando no banco de dados a mensagem de retorno da prefeitura 
                    If MensagensServicos.QuantidadeObservacao > 0 Then GerenciadorNF.GravarMensagemRetornoPrefeitura(TalledexServicos.Item(0).EnviarLoteRPS.ListaRps.Item(0).Empresa, TalledexServicos.Item(0).EnviarLoteRPS.ListaRps.Item(0).CodigoControle, MensagensServicos.MensagemObservacao, Usuario)
                End If

                If TalledexServicos.Item(0).Retorno.InformacoesSpecified Then
                    'Como é consulta de uma única rps então não tem como ter mais de uma retorno a ser atualizado 
                    TalledexServicos.Item(0).Retorno.Informacoes(0).NumeroRPSSpecified = True
                    ' The sent RPS number is written into the reply before updating, so
                    ' AtualizarDadosRps gets it whatever the city returned.
                    TalledexServicos.Item(0).Retorno.Informacoes(0).NumeroRPS = TalledexServicos.Item(0).EnviarLoteRPS.ListaRps.Item(0).NumeroRPS
                    AtualizarDadosRps(TalledexServicos.Item(0).Retorno.Informacoes(0), True, TipoAmbienteEmissao.PROPRIO)
                End If

                If MensagensServicos.QuantidadePendencia > 0 Then EventosNFSe.onPendenciasExecucao(MensagensServicos.MensagemPendencia)
            Catch
                Throw
            End Try

            ' City errors go to the observations and the stored message; the result stays True.
            Return True
        End Function

        ''' <summary>	    
        ''' Serviço enviar o lote de RPS 	    
        ''' </summary>	    
        ''' <returns>Caso o serviço seja executado corretamente retorna TRUE ou FALSE caso contrário</returns>
        Public Overrides Function EnviarLoteRpsEnvio(ByVal Num_nflt As Integer) As Boolean
            Dim GeradorXML As New XMLSerializador
            Dim GSNFSe As New Talledex.ServicosNFSeTalledex

            Try
                GSNFSe.ServicoExecutar = Fiscal.NFSe.ServicosNFSe.CriarLoteRPS
                TotalExecucoes = 11

                'Obtendo informações do lote do envio   
                Dim EnviarLoteRPS As New ServicoLoteRps(Num_nflt, False)

                EventosNFSe.onExecutarAcao("Buscando as informações de envio do lote de RPS para o município " & NomeMunicipio, TotalExecucoes)

                GSNFSe.EnviarLoteRPSSpecified = True
                GSNFSe.EnviarLoteRPS = EnviarLoteRPS.LoteRps

                EventosNFSe.onExecutarAcao("Buscando as informações da empresa de envio do lote para o município " & NomeMunicipio, TotalExecucoes)

                'Adicionando informações da Empresa de Escrituração
                GSNFSe.EnviarLoteRPS.PessoaLoteSpecified = True
                GSNFSe.EnviarLoteRPS.PessoaLote = New ServicoEmpresaEnvio(EmpresaEscr_nf).EmpresaEscr

                ' Both checks throw before MensagensServicos is created. The company is loaded
                ' first even when the lot turns out to be empty.
                If GSNFSe.EnviarLoteRPS.QuantidadeRPS < 1 Then Throw New Exception("Não foi localizado nenhuma RPS para o lote informado, ou o lote não existe mais. Número de controle do lote " & Num_nflt & ".")

                If Not GSNFSe.EnviarLoteRPS.PessoaLote.CodigoSpecified Then Throw New Exception("Não foi localizado nenhuma informação da empresa de escrituração para executar a consulta da RPS.")

                MensagensServicos = New MensagensNFSe(GSNFSe.ServicoExecutar, NomeMunicipio, EmpresaEscr_nf, Num_nflt, CInt(GSNFSe.EnviarLoteRPS.NumeroLote))

                EventosNFSe.onExecutarAcao("Fazendo a validação dos dados a ser enviado no lote de RPS para o município " & NomeMunicipio, TotalExecucoes)

                'Adicionando o objeto do xml na lista de execução
                TalledexServicos.Add(GSNFSe)

                If Not VerificarInformacoesEnvioLoteMunicipio() Then
                    EventosNFSe.onPendenciasExecucao(MensagensServicos.MensagemPendencia)
                    Return False
                End If

                'Limpando lista de objetos do Tomador de Serviço e ações UAU para recomeçar nova lista
                TalledexServicos = New List(Of Talledex.ServicosNFSeTalledex)

                EventosNFSe.onExecutarAcao("Criando o arquivo de envio do lote de RPS. Aguarde...", TotalExecucoes)

                'Criando objeto com serviço de envio a ser executado
                For Indice As Integer = 0 To GSNFSe.EnviarLoteRPS.ListaRps.Count - 1
                    'Incluindo o RPS
                    Dim GSNFSeServico As New Talledex.ServicosNFSeTalledex
                    GSNFSeServico.EnviarLoteRPSSpecified = True
                    GSNFSeServico.ServicoExecutar = Fiscal.NFSe.ServicosNFSe.CriarLoteRPS
                    GSNFSeServico.EnviarLoteRPS.ListaRps.Add(GSNFSe.EnviarLoteRPS.ListaRps(Indice))
                    GSNFSeServico.EnviarLoteRPS.ListaRpsSpecified = True
                    GSNFSeServico.EnviarLoteRPSSpecified = True
                    GSNFSeServico.EnviarLoteRPS.NumeroControle = GSNFSe.EnviarLoteRPS.NumeroControle
                    GSNFSeServico.EnviarLoteRPS.NumeroLote = GSNFSe.EnviarLoteRPS.NumeroLote

                    'Adicionando Dados para o Arquivo XML que será enviado para o webservice
                    ArquivoXMLTalledex.Add(GeradorXML.Serializar(GSNFSeServico))

                    'Adicionando Dados para o Arquivo XML que será enviado para o webservice de acordo com o layout da prefeitura
                    ArquivoXMLDadosEnvio.Add(NFUtilitarios.ProcessarXMLporXSLT(ArquivoXMLTalledex.Item(Indice), ArquivoXSLTMunicipio))

                    'Adicionando objeto de serviço na execução
                    TalledexServicos.Add(GSNFSeServico)
                Next

                ' Every entry built in the loop has CriarLoteRPS, so Item(0) gives the service
                ' type for the whole lot.
                EventosNFSe.onExecutarAcao("Assinando o arquivo de envio. Aguarde...", TotalExecucoes)

                'Assinando o arquivo de envio
                If Not AssinarArquivoEnvio(TalledexServicos.Item(0).ServicoExecutar) Then
                    EventosNFSe.onPendenciasExecucao(MensagensServicos.MensagemPendencia)
                    Return False
                End If

                EventosNFSe.onExecutarAcao("Validando o arquivo de envio com o modelo da prefeitura. Aguarde...", TotalExecucoes)

                'Realizando a validação com o XSD fornecido pela prefeitura antes do envio
                If Not ValidarArquivoEnvio(TalledexServicos.Item(0).ServicoExecutar) Then
                    EventosNFSe.onPendenciasExecucao(MensagensServicos.MensagemPendencia)
                    Return False
                End If

            Catch
                Throw
            End Try

            Return True
        End Function

        ''' <summary>	    
        ''' Serviço retornar o lote de RPS 	    
        ''' </summary>	    
        ''' <returns>Caso o serviço seja executado corretamente retorna TRUE ou FALSE caso contrário</returns>
        Public Overrides Function EnviarLoteRpsRetorno() As Boolean
            Dim GerenciadorNF As New GerNotaFiscal

            Try

                EventosNFSe.onExecutarAcao("Atualizando as informações de retorno do município " & NomeMunicipio & ". Aguarde...", TotalExecucoes)

                'Lendo arquivo de retorno e atualizando nos objetos
                If Not LerArquivoRetornoPrefeitura() Then
                    EventosNFSe.onPendenciasExecucao(MensagensServicos.MensagemPendencia)
                    Return False
                End If

                ' After the loop the lot status and the stored message read Item(0), so at least
                ' one service must exist; any entry would serve, since all share NumeroControle.
                For Indice As Integer = 0 To TalledexServicos.Count - 1
                    If TalledexServicos.Item(Indice).Retorno.ErrosSpecified Then
                        For Each RegistroErro As Talledex.Mensagens In TalledexServicos.Item(Indice).Retorno.Erros
                            MensagensServicos.MensagemObservacaoAdd(RegistroErro.Codigo, RegistroErro.Descricao, RegistroErro.Correcao)
                        Next
                        MensagensServicos.MensagemObservacaoAdd("Rps que ocorreu o erro:")
                        MensagensServicos.MensagemObservacaoAdd("Empresa: " & TalledexServicos.Item(Indice).EnviarLoteRPS.ListaRps.Item(0).Empresa)
                        MensagensServicos.MensagemObservacaoAdd("Número Controle: " & TalledexServicos.Item(Indice).EnviarLoteRPS.ListaRps.Item(0).CodigoControle)
                        MensagensServicos.MensagemObservacaoAdd("Número da RPS: " & TalledexServicos.Item(Indice).EnviarLoteRPS.ListaRps.Item(0).NumeroRPS)
                        MensagensServicos.MensagemObservacaoAdd(" ")
                        ' Every entry carries the same lot control number, so this runs once per
                        ' failing RPS against the same lot.
                        GerenciadorNF.AlterarNotaFiscalLoteRPSRet(TalledexServicos.Item(Indice).EnviarLoteRPS.NumeroControle, 3, "", 0)
                    End If

                    If TalledexServicos.Item(Indice).Retorno.InformacoesSpecified Then
                        For Each DadosRetorno As Talledex.DadosRetorno In TalledexServicos.Item(Indice).Retorno.Informacoes
                            If DadosRetorno.TipoEnvioSpecified Then
                                ' The RPS number comes from the RPS that was sent at this
                                ' position, not from the reply.
                                DadosRetorno.NumeroRPS = TalledexServicos.Item(Indice).EnviarLoteRPS.ListaRps.Item(0).NumeroRPS
                                DadosRetorno.NumeroRPSSpecified = True
                                ' Only TipoEnvio 0 and 1 are acted on; other values, and entries
                                ' without TipoEnvio, are skipped. NumeroRPSSpecified was just set,
                                ' so the update below depends only on TipoEnvio and
                                ' NumeroNFSpecified.
                                If DadosRetorno.TipoEnvio = 0 Then
                                    MensagensServicos.MensagemObservacaoAdd("Status do Serviço: RPS " & TalledexServicos.Item(Indice).EnviarLoteRPS.ListaRps.Item(0).NumeroRPS & " recebida pelo município " & NomeMunicipio)
                                    MensagensServicos.MensagemObservacaoAdd("Situação da RPS: Serviço realizado com sucesso. RPS convertida em Nota Fiscal de Serviço.")
                                ElseIf DadosRetorno.TipoEnvio = 1 And DadosRetorno.NumeroNFSpecified And DadosRetorno.NumeroRPSSpecified Then
                                    AtualizarDadosRps(DadosRetorno, False, TipoAmbienteEmissao.PROPRIO)
                                End If
                            End If
                        Next
                    End If
                Next

                'Alterando situação do lote de aguardando para aprovado
                GerenciadorNF.VerificarAtualizarSituacaoLoteAprovado(TalledexServicos.Item(0).EnviarLoteRPS.NumeroControle)

                'Salvando no banco de dados a mensagem de retorno da prefeitura
                If GerenciadorNF.ExisteLoteRps(TalledexServicos.Item(0).EnviarLoteRPS.NumeroControle) AndAlso MensagensServicos.QuantidadeObservacao > 0 Then _
                    GerenciadorNF.GravarMensagemRetornoPrefeitura(TalledexServicos.Item(0).EnviarLoteRPS.NumeroControle, MensagensServicos.MensagemObservacao, TalledexServicos.Item(0).EnviarLoteRPS.DataCadastro)

                If MensagensServicos.QuantidadePendencia > 0 Then EventosNFSe.onPendenciasExecucao(MensagensServicos.MensagemPendencia)
            Catch
                Throw
            End Try

            ' True means the replies were read. RPS rejected by the city end up as observations
            ' and do not change the result.
            Return True
        End Function

        ''' <summary>	    
        ''' Serviço consultar situação do lote de RPS	    
        ''' </summary>	    
        ''' <returns>Caso o serviço seja executado corretamente retorna TRUE ou FALSE caso contrário</returns>
        Public Overrides Function SituacaoLoteRpsEnvio(ByVal Num_nflt As Integer) As Boolean
            Try
                ' Lot status is not offered; the lot number is passed as 0 because no lot is
                ' loaded.
                MensagensServicos = New MensagensNFSe(ServicosNFSe.SituacaoLoteRPS, NomeMunicipio, EmpresaEscr_nf, Num_nflt, 0)
                MensagensServicos.MensagemPendenciaAdd("Não existe esse serviço para a prefeitura.")
                EventosNFSe.onPendenciasExecucao(MensagensServicos.MensagemPendencia)
            Catch
                Throw
            End Try
            Return False
        End Function

        ''' <summary>
        ''' Serviço retornar situação do lote de RPS
        ''' </summary>
        ''' <returns>Caso o serviço seja executado corretamente retorna TRUE ou FALSE caso contrário</returns>
        Public Overrides Function SituacaoLoteRpsRetorno() As Boolean
            Return False
        End Function

#End Region

#Region " Metodos Privados "

        ''' <summary>
        ''' Ler o arquivo de retorno da prefeitura e carrega em um arquivo de retorno padrão da talledex
        ''' </summary>
        Private Function LerArquivoRetornoPrefeitura() As Boolean
            Dim AGServico As Talledex.ServicosNFSeTalledex
            Dim GeradorXML As New XMLSerializador
            Dim PendenciaSalvar As Boolean = True 'Controla se o retorno deu erro ou não na leitura do XML e descarrega as informações de retorno da prefeitura
            Dim ExceptionGerada As Exception = Nothing
            Dim InnerException As Exception = Nothing

            Try
                ' The XML files built for sending are dropped here and the list is refilled with
                ' the transformed replies, so ArquivoXMLTalledex.Item(Indice) below is always the
                ' entry added in the same pass.
                ArquivoXMLTalledex = New List(Of String)

                ' Reply Indice is matched to TalledexServicos.Item(Indice), so
                ' ArquivoXMLDadosRetorno must follow the order in which the services were built
                ' and hold no more entries than TalledexServicos. An extra reply raises
                ' ArgumentOutOfRangeException, and services past the last reply keep whatever
                ' Retorno they had.
                For Indice As Integer = 0 To ArquivoXMLDadosRetorno.Count - 1
                    'Objeto para seriar a resposta do serviço
                    AGServico = New Talledex.ServicosNFSeTalledex

                    'Carregando e transformando o arquivo de retorno para o layout da talledex
                    ArquivoXMLTalledex.Add(NFUtilitarios.ProcessarXMLporXSLT(ArquivoXMLDadosRetorno.Item(Indice), ArquivoXSLTMunicipio))

                    'Convertendo o arquivo XML para um Objeto
                    If Not GeradorXML.Deserializar(ArquivoXMLTalledex.Item(Indice), AGServico, ExceptionGerada) Then
                        MensagensServicos.MensagemPendenciaAdd(MensagensNFSe.MensagensServicosNFSe.PendenciaArquivoRetorno)
                        If Not ExceptionGerada Is Nothing Then
                            MensagensServicos.MensagemPendenciaAdd("A mensagem que o sistema retornou foi:")
                            InnerException = ExceptionGerada
                            ' Walks the exception chain from outermost to innermost, adding one
                            ' pending line per exception; an exception with two nested inner ones
                            ' adds three lines.
                            Do
                                MensagensServicos.MensagemPendenciaAdd(InnerException.Message)
                                If ExceptionGerada.InnerException Is Nothing Then Exit Do
                                InnerException = ExceptionGerada.InnerException
                                ExceptionGerada = InnerException
                            Loop
                        End If
                        PendenciaSalvar = False 'Não realiza o salvar no finally para permitir que as informações de retorno possam ser visualizadas no log 
                    End If

                    ' Checked even after a failed deserialization, so one bad reply can add both
                    ' sets of pending messages.
                    If AGServico.RetornoSpecified Then
                        TalledexServicos.Item(Indice).RetornoSpecified = True
                        TalledexServicos.Item(Indice).Retorno = AGServico.Retorno
                    Else
                        MensagensServicos.MensagemPendenciaAdd("O retorno da prefeitura não retornou nenhuma informação consistente para ser gravada no sistema.")
                        MensagensServicos.MensagemPendenciaAdd("A execução desse serviço não será atualizada no UAU.")
                        PendenciaSalvar = False 'Não realiza o salvar no finally para permitir que as informações de retorno possam ser visualizadas no log 
                    End If
                Next

            Catch
                Throw
            End Try

            ' One unreadable reply makes the result False even though the other services already
            ' received their Retorno. With three replies where only the second fails, the first
            ' and third are filled in, yet both callers stop before updating anything.
            Return PendenciaSalvar
        End Function

#End Region
    End Class
End Namespace
