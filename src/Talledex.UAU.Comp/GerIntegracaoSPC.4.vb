' Sends one instalment's inclusion ("I") or write-off ("E") to the SPC Boa Vista bureau over a raw
' TCP socket and records the result in the SPCSerasa table. EnviarParcelaSPC runs in a fixed
' order. It first ensures a ControleSPCSerasa control row exists, then validates the
' configuration, blocks and debtor data, and opens the socket. It then builds the layout for the
' configured system, writes the SPCSerasa row inside a transaction, sends, reads the reply and
' commits only when the two-character return code is "00". The control row is deleted by a DELETE
' built from the same key that ConsultarControle searches with, and
' MontarIdentificacaoParcelaIntegradora prefixes every message with the instalment's identity.
Imports System.Text
Imports Talledex.UAU.DAL
Imports System.ServiceModel
Imports Newtonsoft.Json
Imports Talledex.UAU.ConfigInadimplencia.Enumeradores

Partial Public Class GerIntegracaoSPC


#Region "Declaracoes"

#End Region


#Region "Métodos Publicos"

    Public Function EnviarParcelaSPC(acao As String, usuarioLogado As String, parcela As DTOParcelaTitular,
                                     spcBoaVistaDTO As DTOSpcBoaVista, codigoOcorrencia As Int32, tipoOcorrencia As Byte,
                                     codigoCategoria As String, Optional codigoConfiguracao As Integer = 0) As ResultadoExecucao

        Dim resultado As New ResultadoExecucao
        Dim pessoa As Repositorio.Pessoas
        Dim endereco As Repositorio.PesEndereco
        Dim spc As New Repositorio.SPCSerasa
        Dim iSPCInfo As New Repositorio.SPCSerasaInfo
        Dim ControleSPCSerasa As New Repositorio.ControleSPCSerasa
        Dim configUAU As New GerConfiguracoesUAU
        Dim oNumControl As New GerNumControl
        Dim Anexo As New GerAnexo

        Dim razaoConnected As Boolean = True
        Dim connectionBuilder As New StringBuilder
        Dim TCPclient As System.Net.Sockets.TcpClient = Nothing
        Dim stream As System.Net.Sockets.NetworkStream
        Dim adress As String
        Dim port As String
        Dim NumSPC, inicioRetorno, LengthRetorno As Integer
        Dim bytes(10024) As Byte
        Dim data As Byte()
        Dim sbDadosRetorno As New StringBuilder
        Dim jaEnviado As Boolean
        Dim fecharConexao As Boolean
        Dim transactionMgr As Talledex.UAU.DAL.TransactionMgr = Talledex.UAU.DAL.TransactionMgr.ThreadTransactionMgr
        Dim ComentarioSPC As String = ""
        Dim oEventos As New GerEventos
        Dim configSPC As New DTOInadimplencia
        Dim rastreioEnvio As New Talledex.UAU.ConfigInadimplencia.DTOs.RastreioEnvioParcelaDTO

        Try
            Dim idIntegradora As Byte = 0
            ' Integrator id 0 is also passed to every MontarExclusaoControle call below, so the
            ' row created here is the one later deleted. The row is ensured before any validation,
            ' so the early returns that follow leave it in place.
            ControleSPCSerasa = GarantirRegistroControle(parcela, idIntegradora, RetornarCodigoAcaoSPC(acao), usuarioLogado)


            ' The default codigoConfiguracao of 0 skips the configuration check entirely; a
            ' positive code must load and must list the instalment's company.
            If (codigoConfiguracao > 0) Then
                configSPC = ObterConfiguracao(codigoConfiguracao)
                If configSPC Is Nothing Then
                    resultado.Sucesso = False
                    resultado.AddMensagem(MontarIdentificacaoParcelaIntegradora(TipoIntegradora.SPCBoaVista, parcela, "Configuração selecionada inconsistente!"))
                    Return resultado
                Else
                    If (configSPC.Empresas.Any(Function(e) e.Id = parcela.Empresa) = False) Then
                        resultado.Sucesso = False
                        resultado.AddMensagem(MontarIdentificacaoParcelaIntegradora(TipoIntegradora.SPCBoaVista, parcela, "A empresa da parcela não está vinculada na configuração selecionada!"))
                        Return resultado
                    End If
                End If
            End If

            '///
            '/// Verifica se possui configurações de IntegraSPC
            If String.IsNullOrEmpty(spcBoaVistaDTO.Ip) OrElse String.IsNullOrEmpty(spcBoaVistaDTO.Porta) Then
                ' Only this missing address and the failed connection below set Continua to False;
                ' the other rejections leave it True as set further down.
                resultado.Sucesso = False
                resultado.Continua = False
                resultado.AddMensagem(MontarIdentificacaoParcelaIntegradora(TipoIntegradora.SPCBoaVista, parcela, "Dados da comunicação TCP/IP para envio de remessa ao SPC não foram configurados para a empresa solicitante informada!"))
                resultado.AddMensagem("")
                Return resultado
            End If

            Dim bExisteBloqueio As Boolean
            Dim bloqueioMensagem As String

            fecharConexao = False

            resultado.Sucesso = True
            resultado.Continua = True
            bloqueioMensagem = ""
            bExisteBloqueio = False

            ' The block check applies only to inclusions; for a write-off bExisteBloqueio stays
            ' False.
            If String.Equals(acao, "I") Then
                bExisteBloqueio = ExisteBloqueioDeEnvioTitularParcelaSistemaRestricao(parcela, bloqueioMensagem)
            End If

            If bExisteBloqueio = True Then
                resultado.Sucesso = False
                resultado.AddMensagem(MontarIdentificacaoParcelaIntegradora(TipoIntegradora.SPCBoaVista, parcela, bloqueioMensagem))
                resultado.AddMensagem("")
                Return resultado
            Else

                ' Person and main address are loaded only once the block check has passed, and
                ' both feed the layout builders below.
                pessoa = New Repositorio.Pessoas
                pessoa.LoadByPrimaryKey(parcela.CodPes)

                endereco = New Repositorio.PesEndereco
                endereco.LoadByPrimaryKey(parcela.CodPes, PesEndereco.TipoEndereco.Principal)

                connectionBuilder.Clear()

                ' When validation fails, DadosValidosParaRemessaSPC leaves its reasons in
                ' connectionBuilder, which becomes the message in the Else branch at the end.
                If DadosValidosParaRemessaSPC(pessoa, connectionBuilder, endereco) Then

                    If acao.Equals("I") AndAlso razaoConnected Then
                        ' Only inclusions draw a new control number; for any other action NumSPC
                        ' stays 0, and the write-off uses parcela.NumSPC instead.
                        NumSPC = oNumControl.GeraNumControl("SPCSERASA", 0)
                    End If

                    Try
                        TCPclient = New System.Net.Sockets.TcpClient
                        adress = spcBoaVistaDTO.Ip
                        port = spcBoaVistaDTO.Porta

                        ' A non-numeric port makes Integer.Parse throw, which lands in this Catch
                        ' and yields the same connection message as an unreachable host.
                        TCPclient.Connect(adress, Integer.Parse(port))
                        ' From here on the Finally closes the socket, which covers the early
                        ' Return for a missing SPCSerasa row as well.
                        fecharConexao = True
                    Catch ex As Exception
                        resultado.Sucesso = False
                        resultado.Continua = False
                        resultado.AddMensagem(MontarIdentificacaoParcelaIntegradora(TipoIntegradora.SPCBoaVista, parcela, "Não foi possível estabelecer comunicação com o endereço TCP/IP e Porta configurados para a empresa solicitante. Favor verificar a configuração!"))
                        resultado.AddMensagem("")
                        Return resultado
                    End Try

                    stream = TCPclient.GetStream

                    ' Sistema 0 selects the Integra layout and 1 the Sophus layout, each with its
                    ' own reply offset. For any other value no layout is built, inicioRetorno
                    ' stays 0 and data is empty.
                    Select Case spcBoaVistaDTO.Sistema
                        Case 0
                            inicioRetorno = INICIO_RETORNO_SPO_INTEGRA
                            sbDadosRetorno.Append(MontarDadosEnvioSPCBoaVistaIntegra(acao, spcBoaVistaDTO.Solicitante, CType(spcBoaVistaDTO.CodAcesso, Integer),
                                                                                     spcBoaVistaDTO.Senha, parcela, pessoa, endereco, NumSPC))

                        Case 1
                            inicioRetorno = INICIO_RETORNO_SPO_SOPHUS
                            ' Tipo_pes 1 uses the SPJ layout, which also takes the document type;
                            ' every other person type uses the SCPC layout.
                            If CInt(pessoa.Tipo_pes) = 1 Then ' Pessoa Jurídica
                                sbDadosRetorno.Append(MontarDadosEnvioSPCBoaVistaSophusLayoutSPJ(acao, spcBoaVistaDTO.Solicitante, CType(spcBoaVistaDTO.CodAcesso, Integer),
                                                                                          spcBoaVistaDTO.Senha, parcela, pessoa, endereco, NumSPC, spcBoaVistaDTO.TipoDocumento))
                            Else
                                sbDadosRetorno.Append(MontarDadosEnvioSPCBoaVistaSophusLayoutSCPC(acao, spcBoaVistaDTO.Solicitante, CType(spcBoaVistaDTO.CodAcesso, Integer),
                                                                                          spcBoaVistaDTO.Senha, parcela, pessoa, endereco, NumSPC))
                            End If
                    End Select

                    ' The reply is decoded with the same Encoding.Default further down, so request
                    ' and reply use one code page.
                    data = System.Text.Encoding.Default.GetBytes(sbDadosRetorno.ToString())

                    If acao.Equals("I") Then

                        ' These key fields, with NovoIdContrato fixed at 1, only feed the
                        ' active-duplicate lookup. The row is filled again before the insert,
                        ' using the instalment's own NovoIdContrato.
                        iSPCInfo.Empresa_spc = parcela.Empresa
                        iSPCInfo.Obra_spc = parcela.Obra
                        iSPCInfo.NumVen_spc = parcela.NumVen
                        iSPCInfo.TipoPar_spc = parcela.TipoPar
                        iSPCInfo.NumParc_spc = parcela.numParc
                        iSPCInfo.NumParcGer_spc = parcela.NumParcGer
                        iSPCInfo.CodPes_spc = parcela.CodPes
                        iSPCInfo.NovoIdContrato_spc = 1
                        iSPCInfo.DataVenc_spc = parcela.DataVenc

                        If ExisteParcelaTitularEnviadaSPCAtiva(iSPCInfo) Then
                            ' jaEnviado skips the database write and the send, but the socket
                            ' opened above is still closed at the end.
                            jaEnviado = True
                            resultado.Sucesso = False
                            resultado.AddMensagem(MontarIdentificacaoParcelaIntegradora(TipoIntegradora.SPCBoaVista, parcela, "Parcela já foi enviada ao SPC e está ativa."))
                            resultado.AddMensagem("")
                        End If

                        If Not jaEnviado Then
                            Dim oVenda As New GerVenda
                            Dim oParamVeritem As New DTOParmsVendaHistPendente
                            oParamVeritem.Empresa = CType(parcela.Empresa, Int16)
                            oParamVeritem.Obra = parcela.Obra
                            oParamVeritem.NumeroVenda = CType(parcela.NumVen, Int32)
                            oParamVeritem.TipoValidacao = EnTipoValidacao.Parcelas
                            ' Limiting the pending-maintenance check to this one instalment key
                            ' keeps other instalments of the sale from blocking it.
                            oParamVeritem.AdicionarChaveParcela(parcela.TipoPar, CType(parcela.numParc, Int32), CType(parcela.NumParcGer, Int32))
                            Dim oVendaHistPend As GerVenda.VendaPendente = oVenda.VendaHistPendente(oParamVeritem)
                            If oVendaHistPend.Pendente Then
                                jaEnviado = True
                                resultado.Sucesso = False
                                resultado.AddMensagem(MontarIdentificacaoParcelaIntegradora(TipoIntegradora.SPCBoaVista, parcela, "A venda possui manutenção pendente."))
                                resultado.AddMensagem("")
                            End If
                        End If
                    ElseIf String.Equals(acao, "E") Then
                        ' The write-off finds its row by the bureau number stored on the
                        ' instalment; a missing row returns early with that key in the message.
                        spc.LoadByPrimaryKey(parcela.NumSPC)

                        If spc.DefaultView.EOF Then
                            resultado.Sucesso = False
                            resultado.AddMensagem(MontarIdentificacaoParcelaIntegradora(TipoIntegradora.SPCBoaVista, parcela, $"Não localizada com a chave [{parcela.NumSPC}]"))
                            resultado.AddMensagem("")
                            Return resultado
                        End If

                        ' An existing trace is deserialized so that its Inclusao entry survives
                        ' when Baixa is added.
                        If IsDBNull(spc.DefaultView.Fields("RastreioEnvio_spc").Value) = False OrElse String.IsNullOrEmpty(spc.DefaultView.Fields("RastreioEnvio_spc").Value.ToString) = False Then
                            rastreioEnvio = JsonConvert.DeserializeObject(Of Talledex.UAU.ConfigInadimplencia.DTOs.RastreioEnvioParcelaDTO)(spc.DefaultView.Fields("RastreioEnvio_spc").Value)
                        End If

                        ' At this point sbDadosRetorno still holds the outgoing payload, not the
                        ' reply, so the trace stores the request text with the rule and "ip:port".
                        rastreioEnvio.Baixa = New Talledex.UAU.ConfigInadimplencia.DTOs.DadosRastreioDTO(parcela.RegraUtilizada, $"{spcBoaVistaDTO.Ip}:{spcBoaVistaDTO.Porta}", sbDadosRetorno.ToString())

                        ' The trace update runs before BeginTransaction below. Single quotes in
                        ' the JSON are doubled so the text literal stays intact.
                        spc.ExecuteSql($"UPDATE SPCSerasa SET RastreioEnvio_spc = '{JsonConvert.SerializeObject(rastreioEnvio).Replace("'", "''")}' WHERE Num_spc = {spc.Num_spc}", Nothing, UAUADODB.CommandTypeEnum.adCmdText, 0)
                    End If

                    ' Write-offs always continue. Inclusions continue unless flagged as already
                    ' sent or pending, and any other action also falls through to the Alter
                    ' branch.
                    If acao.Equals("E") OrElse Not jaEnviado Then

                        ' The transaction spans the SPCSerasa write and the whole socket exchange,
                        ' and is committed only when the reply code is "00".
                        transactionMgr.BeginTransaction()

                        iSPCInfo.Empresa_spc = parcela.Empresa
                        iSPCInfo.Obra_spc = parcela.Obra
                        iSPCInfo.NumVen_spc = parcela.NumVen
                        iSPCInfo.TipoPar_spc = parcela.TipoPar
                        iSPCInfo.NumParc_spc = parcela.numParc
                        iSPCInfo.NumParcGer_spc = parcela.NumParcGer
                        iSPCInfo.ValParc_spc = parcela.ValParc
                        iSPCInfo.CodPes_spc = parcela.CodPes
                        iSPCInfo.DataVenc_spc = parcela.DataVenc
                        iSPCInfo.NovoIdContrato_spc = parcela.NovoIdContrato

                        If acao.Equals("I") Then
                            iSPCInfo.Num_spc = NumSPC
                            iSPCInfo.UsrCad_spc = usuarioLogado
                            iSPCInfo.DataCad_spc = Date.Today
                            ' Status 0 marks an inclusion, and the write-off user and date are
                            ' explicitly nulled.
                            iSPCInfo.Status_spc = 0 'cTIPO_INCLUSAO
                            iSPCInfo.SetColumnNull(iSPCInfo.ColumnNames.UsrBaixa_spc)
                            iSPCInfo.SetColumnNull(iSPCInfo.ColumnNames.DataBaixa_spc)
                            iSPCInfo.EnviadoPara_spc = 0 'cNUMINT

                            ' As at the write-off, the trace here records the request payload,
                            ' because the reply has not been read yet.
                            rastreioEnvio.Inclusao = New Talledex.UAU.ConfigInadimplencia.DTOs.DadosRastreioDTO(parcela.RegraUtilizada, $"{spcBoaVistaDTO.Ip}:{spcBoaVistaDTO.Porta}", sbDadosRetorno.ToString())

                            iSPCInfo.RastreioEnvio_spc = JsonConvert.SerializeObject(rastreioEnvio)

                            spc.Insert(iSPCInfo)

                            razaoConnected = True
                            If (codigoOcorrencia > 0) Then
                                ' A blocking occurrence is recorded only when a positive
                                ' occurrence code was given.
                                InsereOcorrenciaDeBloqueio(codigoOcorrencia, tipoOcorrencia, codigoCategoria, usuarioLogado, parcela)
                            End If
                        Else
                            ' The write-off keeps the original registration user and date and sets
                            ' Status 1 with today's write-off data.
                            iSPCInfo.Num_spc = parcela.NumSPC
                            iSPCInfo.UsrCad_spc = parcela.UsrCad
                            iSPCInfo.DataCad_spc = parcela.DataCad
                            iSPCInfo.UsrBaixa_spc = usuarioLogado
                            iSPCInfo.DataBaixa_spc = Date.Today
                            iSPCInfo.EnviadoPara_spc = 0 'cNUMINT
                            iSPCInfo.Status_spc = 1
                            iSPCInfo.RastreioEnvio_spc = JsonConvert.SerializeObject(rastreioEnvio)

                            spc.Alter(iSPCInfo)
                        End If

                        Try
                            ' The row written above stays uncommitted while the bureau processes
                            ' the request and replies.
                            stream.Write(data, 0, data.Length)
                            stream.Flush()

                            LengthRetorno = 8192

                            TCPclient.ReceiveBufferSize = LengthRetorno
                            ' The reply may come in several segments, so the reads go on until the
                            ' return code and its 79-character message are in, or the bureau closes
                            ' the connection. They fill at most 8192 of the 10025 bytes, and the whole
                            ' array is decoded below, including the untouched zero bytes. So after
                            ' a successful read the text is never empty, and the offsets at
                            ' inicioRetorno always fall inside it.
                            Dim lidos As Integer = 0
                            Dim lido As Integer
                            Do
                                lido = stream.Read(bytes, lidos, LengthRetorno - lidos)
                                lidos += lido
                            Loop While lido > 0 AndAlso lidos < inicioRetorno + 81

                            sbDadosRetorno.Clear()
                            sbDadosRetorno.Append(Encoding.Default.GetString(bytes))
                        Catch ex As Exception
                            ' Any write or read failure undoes the SPCSerasa change, logs the
                            ' payload and exception, and clears sbDadosRetorno so the empty-reply
                            ' branch below runs. ComentarioSPC carries Num_spc: NumSPC for an
                            ' inclusion, parcela.NumSPC for a write-off.
                            transactionMgr.RollbackTransaction()
                            oEventos.InserirEventos(oEventos.MontarInfoEventos($"SPC {parcela.Empresa}-{parcela.Obra}-{parcela.NumVen}-{parcela.numParc}-{parcela.NumParcGer}-{parcela.TipoPar}-{parcela.CodPes}",
                                                                                   "Integração SPC", IIf(String.Equals(acao, "I"), "Inclusão", "Exclusão"),
                                                                                   usuarioLogado, "Rotina de envio SPC Boa Vista",
                                                                                   $"Erro no envio dos dados. Objeto:{sbDadosRetorno.ToString()}. Exceção: {ex.Message}."))
                            sbDadosRetorno.Clear()
                            ComentarioSPC = "****ATENÇÃO!! OCORREU UM ERRO DE CONEXÃO AO TENTAR " & IIf(acao.Equals("I"), "INCLUIR", "BAIXAR") & " A DÍVIDA DE CÓDIGO " & iSPCInfo.Num_spc & " JUNTO AO SPC, VERIFIQUE O STATUS DA PARCELA NO SISTEMA DO SPC!**** ERRO: " & ex.Message
                        End Try

                        If sbDadosRetorno.Length > 0 Then
                            ' The bureau return code is the two characters at inicioRetorno; only
                            ' "00" commits.
                            If sbDadosRetorno.ToString().Substring(inicioRetorno, 2) = "00" Then
                                transactionMgr.CommitTransaction()
                                razaoConnected = True

                                ' On success the control row is no longer needed and is deleted.
                                If ControleSPCSerasa.DefaultView.EOF = False Then
                                    UAUADODBUtil.Cnuau.Execute(MontarExclusaoControle(parcela, 0, RetornarCodigoAcaoSPC(acao)), , -1)
                                End If

                                ' This text becomes the internal comment below and is kept in
                                ' ComentarioSPC.
                                ComentarioSPC = $"Foi realizada a {IIf(acao.Equals("I"), "INCLUSÃO", "BAIXA")} no SPC Boa Vista da parcela nº " & parcela.numParc & ", no valor de: " & parcela.ValParc & ", com vencimento em: " & parcela.DataVenc & ", referente a venda do empreendimento " & parcela.Obra & ", de nº " & parcela.NumVen & ", tendo como seu titular " & parcela.NomeTitular & ""

                                'Anexo
                                Anexo.InserirComentario(GerAnexo.TipoComentario.Interna, UCase("VENDAS " & parcela.NumVen & "-" & parcela.Obra), ComentarioSPC, DateTime.Now.AddSeconds(1), usuarioLogado, parcela.Empresa, Nothing, GerAnexo.TipoSelecaoComentario.Grupo, Nothing)
                                Anexo.AtualizarVinculos(GerAnexo.TipoAnexo.Comentario, UCase("VENDAS " & parcela.NumVen & "-" & parcela.Obra), parcela.Empresa, True)

                            Else
                                ' Any non-"00" code rolls back and logs the full reply text as a
                                ' divergence.
                                transactionMgr.RollbackTransaction()
                                razaoConnected = False

                                oEventos.InserirEventos(oEventos.MontarInfoEventos($"SPC {parcela.Empresa}-{parcela.Obra}-{parcela.NumVen}-{parcela.numParc}-{parcela.NumParcGer}-{parcela.TipoPar}",
                                                                                       "Integração SPC", IIf(String.Equals(acao, "I"), "Inclusão", "Exclusão"),
                                                                                       usuarioLogado, "Rotina de envio SPC Boa Vista",
                                                                                       $"Divergência no retorno. Objeto:{sbDadosRetorno.ToString()}"))

                                If ControleSPCSerasa.DefaultView.EOF = False Then
                                    ' On a divergence the control row is deleted only for a
                                    ' write-off the bureau reports as "EXCLUSAO NAO ENCONTRADA",
                                    ' or for an inclusion refused for an existing restriction or
                                    ' occurrence (ValidarRetornoInclusao). Otherwise it is kept.
                                    If ((String.Equals(acao, "E") AndAlso sbDadosRetorno.ToString().Contains("EXCLUSAO NAO ENCONTRADA"))) OrElse
                                        ((String.Equals(acao, "I") AndAlso ValidarRetornoInclusao(sbDadosRetorno))) Then
                                        UAUADODBUtil.Cnuau.Execute(MontarExclusaoControle(parcela, 0, RetornarCodigoAcaoSPC(acao)), , -1)
                                    End If
                                End If

                            End If

                            ' The bureau message is the 79 characters after the return code,
                            ' trimmed. The Integra layout also appends the whole raw reply.
                            resultado.AddMensagem(MontarIdentificacaoParcelaIntegradora(TipoIntegradora.SPCBoaVista, parcela, sbDadosRetorno.ToString().Substring(inicioRetorno + 2, 79).Trim()))
                            If inicioRetorno = INICIO_RETORNO_SPO_INTEGRA Then
                                resultado.AddMensagem(sbDadosRetorno.ToString())
                            End If
                        Else
                            ' This branch is reached only after the send failed, because a decoded
                            ' reply array is never empty.
                            transactionMgr.RollbackTransaction()
                            razaoConnected = False
                            If ControleSPCSerasa.DefaultView.EOF = False Then
                                ' sbDadosRetorno is empty here, so Contains is False and
                                ' ValidarRetornoInclusao returns False. That makes this condition
                                ' true for both "E" and "I", and the control row is deleted.
                                If ((String.Equals(acao, "E") AndAlso sbDadosRetorno.ToString().Contains("EXCLUSAO NAO ENCONTRADA") = False)) OrElse
                                    ((String.Equals(acao, "I") AndAlso ValidarRetornoInclusao(sbDadosRetorno) = False)) Then
                                    UAUADODBUtil.Cnuau.Execute(MontarExclusaoControle(parcela, 0, RetornarCodigoAcaoSPC(acao)), , -1)
                                End If
                            End If

                            resultado.AddMensagem(MontarIdentificacaoParcelaIntegradora(TipoIntegradora.SPCBoaVista, parcela, ComentarioSPC))

                            ' resultado.Mensagem carries every message accumulated so far,
                            ' including the identification line just added.
                            EnviarEmailErroEnviarSPC(acao, resultado.Mensagem, usuarioLogado, iSPCInfo.Num_spc)
                        End If

                        resultado.AddMensagem("")
                    End If

                    ' The socket is closed on the normal path and fecharConexao is cleared, so the
                    ' Finally does not close it a second time.
                    jaEnviado = False
                    sbDadosRetorno.Clear()
                    TCPclient.Close()
                    fecharConexao = False

                Else
                    resultado.Sucesso = False
                    resultado.AddMensagem(MontarIdentificacaoParcelaIntegradora(TipoIntegradora.SPCBoaVista, parcela, connectionBuilder.ToString()))
                    resultado.AddMensagem("")
                    razaoConnected = False
                End If

            End If

            Return resultado

        Catch ex As Exception

            ' An unexpected error rolls back, logs whatever sbDadosRetorno holds at that moment,
            ' applies the same control-row rules as a divergent reply and rethrows to the caller.
            transactionMgr.RollbackTransaction()
            oEventos.InserirEventos(oEventos.MontarInfoEventos($"SPC {parcela.Empresa}-{parcela.Obra}-{parcela.NumVen}-{parcela.numParc}-{parcela.NumParcGer}-{parcela.TipoPar}-{parcela.CodPes}",
                                                                   "Integração SPC", IIf(String.Equals(acao, "I"), "Inclusão", "Exclusão"),
                                                                   usuarioLogado, "Rotina de envio SPC Boa Vista",
                                                                   $"Erro no fluxo de envio. Objeto:{sbDadosRetorno.ToString()}. Exceção: {ex.Message}."))
            If ControleSPCSerasa.DefaultView.EOF = False Then
                If ((String.Equals(acao, "E") AndAlso sbDadosRetorno.ToString().Contains("EXCLUSAO NAO ENCONTRADA"))) OrElse
                    ((String.Equals(acao, "I") AndAlso ValidarRetornoInclusao(sbDadosRetorno))) Then
                    UAUADODBUtil.Cnuau.Execute(MontarExclusaoControle(parcela, 0, RetornarCodigoAcaoSPC(acao)), , -1)
                End If
            End If

            Throw
        Finally
            ' Covers every Return and exception taken after a successful Connect.
            If fecharConexao Then
                TCPclient.Close()
            End If
        End Try

    End Function

#End Region


#Region "Métodos privados"

    Private Function MontarIdentificacaoParcelaIntegradora(integradora As TipoIntegradora, ParcelaTitular As DTOParcelaTitular, mensagem As String) As String
        Try
            ' Yields "<integrator>: Empresa - 1, obra - <OBRA>, venda - 10, parcela - 3, ... valor
            ' 1,234.56 : <mensagem> ", with the value in the Standard number format.
            Return $"{Talledex.UAU.ConfigInadimplencia.Helpers.SistemaHelper.GetDescricaoStatus(integradora)}: Empresa - {ParcelaTitular.Empresa}, obra - {ParcelaTitular.Obra.ToUpper()}, venda - {ParcelaTitular.NumVen}, parcela - {ParcelaTitular.numParc}, parcela geral - {ParcelaTitular.NumParcGer}, tipo - {ParcelaTitular.TipoPar}, titular - {ParcelaTitular.CodPes}  {ParcelaTitular.NomeTitular}, valor {Format(ParcelaTitular.ValParc, "Standard")} : {mensagem} "
        Catch ex As Exception
            ' A failure while formatting, for example a Nothing Obra on ToUpper, returns an empty
            ' string instead of throwing.
            Return String.Empty
        End Try
    End Function

    Private Function ValidarRetornoInclusao(strRetorno As StringBuilder) As Boolean

        ' Nothing or empty text counts as not a restriction refusal, which the empty-reply branch
        ' of EnviarParcelaSPC depends on.
        If strRetorno Is Nothing OrElse String.IsNullOrEmpty(strRetorno.ToString()) = True Then
            Return False
        ElseIf strRetorno.ToString().ToLower().Contains("restrição") OrElse
               strRetorno.ToString().ToLower().Contains("restricao") OrElse
           strRetorno.ToString().ToLower().Contains("ocorrência") OrElse
               strRetorno.ToString().ToLower().Contains("ocorrencia") OrElse
               strRetorno.ToString().ToLower().Contains("judice") Then
            Return True
        Else
            Return False
        End If

    End Function

    ''' <summary>
    ''' The control row of the instalment for this integrator and action. When there is none it is
    ''' written first (MontarInfoControle), so the row exists while the send runs and the caller
    ''' can delete it afterwards.
    ''' </summary>
    Private Function GarantirRegistroControle(oParcela As DTOParcelaTitular, integradora As Byte, acao As Short, usuario As String) As Repositorio.ControleSPCSerasa
        Try
            ' The lookup key is the instalment's full key plus integrator and action, the same
            ' columns MontarExclusaoControle deletes by.
            Dim oControle As Repositorio.ControleSPCSerasa = ConsultarControle(oParcela.Empresa, oParcela.Obra, oParcela.NumVen, oParcela.TipoPar, oParcela.numParc, oParcela.NumParcGer, integradora, acao)

            If oControle.DefaultView.EOF Then
                oControle.Insert(MontarInfoControle(oParcela, integradora, acao, usuario))
                ' The row is re-read after the insert, so the caller gets a loaded view whose EOF
                ' is False.
                oControle = ConsultarControle(oParcela.Empresa, oParcela.Obra, oParcela.NumVen, oParcela.TipoPar, oParcela.numParc, oParcela.NumParcGer, integradora, acao)
            End If

            Return oControle
        Catch ex As Exception
            Throw
        End Try
    End Function

    Private Function ConsultarControle(empresa As Int16, obra As String, venda As Int32, tipo As String, numParc As Int32, numParcGer As Int32, integradora As Byte, acao As SByte) As Repositorio.ControleSPCSerasa
        Try
            Dim oControle As New Repositorio.ControleSPCSerasa
            Dim sbSQL As New StringBuilder

            With sbSQL
                .AppendLine("SELECT * FROM ControleSPCSerasa")
                .AppendLine(String.Format("WHERE  Empresa_cspc    =  {0}", empresa))
                ' Text values have single quotes doubled and Nothing becomes an empty string; the
                ' numeric values are formatted in directly.
                .AppendLine(String.Format("   AND Obra_cspc       = '{0}'", If(obra, "").Replace("'", "''")))
                .AppendLine(String.Format("   AND NumVen_cspc     =  {0}", venda))
                .AppendLine(String.Format("   AND TipoPar_cspc    = '{0}'", If(tipo, "").Replace("'", "''")))
                .AppendLine(String.Format("   AND NumParc_cspc    =  {0}", numParc))
                .AppendLine(String.Format("   AND NumParcGer_cspc =  {0}", numParcGer))
                .AppendLine(String.Format("   AND NumInt_cspc     =  {0}", integradora))
                .AppendLine(String.Format("   AND Status_cspc     =  {0}", acao))
            End With

            ' Loads every matching row; an empty result leaves DefaultView at EOF, which is how
            ' GarantirRegistroControle detects a missing row.
            oControle.LoadFromSqlRepository(sbSQL.ToString(), Nothing)
            Return oControle

        Catch ex As Exception
            Throw
        End Try
    End Function

    Private Function MontarInfoControle(oParcela As DTOParcelaTitular, integradora As Int16, acao As Int16, usuario As String) As Repositorio.ControleSPCSerasaInfo
        Try
            ' IdRegra_cspc stores the rule the instalment was selected by. Status_cspc gets the
            ' Boolean result of acao <> 0.
            Return New Repositorio.ControleSPCSerasaInfo With {
                .Empresa_cspc = oParcela.Empresa,
                .Obra_cspc = oParcela.Obra,
                .NumVen_cspc = oParcela.NumVen,
                .TipoPar_cspc = oParcela.TipoPar,
                .NumParc_cspc = oParcela.numParc,
                .NumParcGer_cspc = oParcela.NumParcGer,
                .ValParc_cspc = oParcela.ValParc,
                .NumInt_cspc = integradora,
                .Status_cspc = acao <> 0,
                .IdRegra_cspc = oParcela.RegraUtilizada,
                .UsrCad_cspc = usuario,
                .DataCad_cspc = DateTime.Now
            }
        Catch ex As Exception
            Throw
        End Try
    End Function

    Private Function MontarExclusaoControle(oParcela As DTOParcelaTitular, integradora As Int16, acao As Int16) As String
        Try
            Dim sbSQL As New Text.StringBuilder

            ' The WHERE clause repeats ConsultarControle's key, with the same quote doubling for
            ' Obra and TipoPar. It only builds the text; the caller runs it through Cnuau.Execute.
            sbSQL.AppendLine("DELETE FROM ControleSPCSerasa")
            sbSQL.AppendLine(String.Format("WHERE Empresa_cspc = {0}", oParcela.Empresa))
            sbSQL.AppendLine(String.Format("AND Obra_cspc = '{0}'", If(oParcela.Obra, "").Replace("'", "''")))
            sbSQL.AppendLine(String.Format("AND NumVen_cspc = {0}", oParcela.NumVen))
            sbSQL.AppendLine(String.Format("AND NumParc_cspc = {0}", oParcela.numParc))
            sbSQL.AppendLine(String.Format("AND NumParcGer_cspc = {0}", oParcela.NumParcGer))
            sbSQL.AppendLine(String.Format("AND TipoPar_cspc = '{0}'", If(oParcela.TipoPar, "").Replace("'", "''")))
            sbSQL.AppendLine(String.Format("AND NumInt_cspc = {0}", integradora))
            sbSQL.AppendLine(String.Format("AND Status_cspc = {0}", acao))

            Return sbSQL.ToString()
        Catch ex As Exception
            Throw
        End Try
    End Function

#End Region

End Class
