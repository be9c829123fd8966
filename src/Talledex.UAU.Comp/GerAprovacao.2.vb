' Handles approval work for many process types: notifying users when an item is disapproved,
' working out which pending approval entries fall out of sequence for a user, and deleting
' unfinished approvals for a company or an obra. Most methods switch on EnTipoAprovacao and pass
' the work to the concrete DtoDadosAprovacao class for that type, either casting the incoming DTO
' or creating a new one. Notification failures are collected per recipient into a
' ResultadoExecucao instead of being thrown. Every other exception is rethrown unchanged with
' Throw, which keeps the original stack trace.
Imports Talledex.UAU.Comp.Aprovacao.Enumeradores
Imports System.Runtime.InteropServices
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Comp.UtilNET
Imports Talledex.UAU.Comp.DadosAdicionais
Imports System.Data.DataRow
Imports System.DirectoryServices.AccountManagement
Imports UAUADODB
Partial Public Class GerAprovacao
    Inherits DtoAprovacao

    ''' <summary>
    ''' Sends a disapproval notice to every user in listaUsuarios except the one who disapproved, by
    ''' external e-mail and by internal mail. It looks up all the logins in one query, builds a
    ''' greeting for each recipient, and puts corpoEmail under it. Send failures do not stop the
    ''' loop: each one is recorded and reported in the returned result, which then has Sucesso
    ''' False.
    ''' </summary>
    Public Function NotificarDesaprovacao(listaUsuarios As List(Of String),
                                          usuarioDesaprovou As String,
                                          corpoEmail As System.Text.StringBuilder,
                                          tipoReprovacao As EnTipoAprovacao) As ResultadoExecucao
        Dim usuarios As Usuarios = New Usuarios
        Dim resultado As ResultadoExecucao
        Dim mensagemEmail As EmailMensagem
        Dim texto As New System.Text.StringBuilder
        Dim GerCotacao As New GerCotacao
        Dim listaUsuariosAprovou As List(Of UsuariosInfo)
        Dim listaInfoAppEmpresa As List(Of UsuariosInfo)
        Dim indice As Integer
        Dim nomeUsuario As String
        Dim corpoTextoEmail As System.Text.StringBuilder
        ' This one result object is returned on every path. It starts as success and is only
        ' marked failed after the loop, if any failures were recorded.
        Dim resultadoEmEmail As New ResultadoExecucao
        Dim GeraMailInterno As New GerMailInterno
        Dim mensagemErro As New System.Text.StringBuilder
        Dim mensagemErroChatInterno As New System.Text.StringBuilder
        Try

            resultadoEmEmail.Sucesso = True
            ' Adds the disapprover's login so that the same query also returns the disapprover's
            ' own row, which is needed for the display name. The caller's list itself is modified.
            ' The disapprover is skipped again as a recipient at the loop.
            listaUsuarios.Add(usuarioDesaprovou)

            If listaUsuarios.Count = 0 Then
                resultado = resultadoEmEmail
                Exit Try
            End If

            ' Joins the logins with "','" between them, so that ["ana","beto"] becomes ana','beto.
            ' This is a single string holding every key for the lookup.
            usuarios.ConsultarUsuariosPorChaves(String.Join("','", listaUsuarios))

            If usuarios.RowCount = 0 Then
                resultado = resultadoEmEmail
                Exit Try
            End If

            listaUsuariosAprovou = usuarios.GetToList(Of UsuariosInfo)

            ' This match is exact and case-sensitive, unlike the case-insensitive skip in the
            ' loop. A login that differs only in case therefore leaves indice at -1.
            indice = listaUsuariosAprovou.FindIndex(Function(usuario) usuario.Login_usr = usuarioDesaprovou)

            ' Display name used in every message. It is the bare login, such as "jsilva", or
            ' "jsilva - João Silva" when the lookup found that login's row.
            nomeUsuario = usuarioDesaprovou

            If indice > -1 Then
                nomeUsuario = nomeUsuario + " - " + listaUsuariosAprovou(indice).Nome_usr
            End If

            ' Each recipient gets its own greeting line followed by the same shared body. That
            ' body is read with ToString for each recipient and is never changed here.
            corpoTextoEmail = corpoEmail

            Dim retornoEnvioEmail As ResultadoExecucao

            For Each usuario As UsuariosInfo In listaUsuariosAprovou

                ' Compares in upper case, so "JSilva" and "jsilva" count as the same user and the
                ' disapprover never notifies themself.
                If usuario.Login_usr.ToUpper <> usuarioDesaprovou.ToUpper Then
                    mensagemEmail = New EmailMensagem
                    ' texto is reused across recipients, so it must be cleared before each new
                    ' message. Otherwise the earlier greetings and bodies would build up.
                    texto.Clear()


                    ' Chooses the greeting and the subject by process type. Each case that has
                    ' text puts the recipient's name first and the disapprover's display name
                    ' second in the greeting.
                    Select Case tipoReprovacao
                        Case EnTipoAprovacao.Medicao
                            texto.AppendLine(String.Format("{0}, a medição abaixo foi reprovada pelo usuário {1} via UAU Mobile / UAU.", usuario.Nome_usr, nomeUsuario))
                            texto.Append(corpoTextoEmail.ToString())
                            mensagemEmail.Assunto = "Medição reprovada"

                        Case EnTipoAprovacao.Simulacao
                            texto.AppendLine(String.Format("{0}, a cotação abaixo foi reprovada na confirmação de cotação por obra pelo usuário {1} via UAU Mobile / UAU.", usuario.Nome_usr, nomeUsuario))
                            texto.Append(corpoTextoEmail.ToString())
                            mensagemEmail.Assunto = "Confirmação por obra - Reprovação"

                        Case EnTipoAprovacao.RequisicaoCompra
                            texto.AppendLine(String.Format("{0}, a requisição de compra abaixo foi reprovada pelo usuário {1} via UAU Mobile / UAU.", usuario.Nome_usr, nomeUsuario))
                            texto.Append(corpoTextoEmail.ToString())
                            mensagemEmail.Assunto = "Requisição de compra reprovada"

                        Case EnTipoAprovacao.Contrato
                            texto.AppendLine(String.Format("{0}, o contrato abaixo foi reprovado pelo usuário {1} via UAU Mobile / UAU.", usuario.Nome_usr, nomeUsuario))
                            texto.Append(corpoTextoEmail.ToString())
                            mensagemEmail.Assunto = "Contrato reprovado"
                        Case EnTipoAprovacao.PedidoDeCompraMaterial
                        Case EnTipoAprovacao.PedidoDeCompraServico

                    End Select

                    mensagemEmail.Conteudo = texto.ToString
                    mensagemEmail.AddDestinatario(usuario.Email_usr)

                    Try
                        ' The disapprover's login is passed as the sender. A result with Sucesso
                        ' False is recorded in the same way as a thrown exception, so both kinds
                        ' of failure end up in mensagemErro.
                        retornoEnvioEmail = GerCotacao.enviarEmail(usuarioDesaprovou, mensagemEmail)

                        If Not retornoEnvioEmail.Sucesso Then
                            mensagemErro.AppendLine(String.Format("Login remetente: {0}", usuarioDesaprovou))
                            mensagemErro.AppendLine(String.Format("E-mail de destino: {0}", usuario.Email_usr))
                            mensagemErro.AppendLine(String.Format("Motivo: {0}", retornoEnvioEmail.Mensagem))
                            mensagemErro.AppendLine(" ")
                        End If
                    Catch ex As Exception
                        mensagemErro.AppendLine(String.Format("Login remetente: {0}", usuarioDesaprovou))
                        mensagemErro.AppendLine(String.Format("E-mail de destino: {0}", usuario.Email_usr))
                        ' Uses the inner exception's message when there is one, because it usually
                        ' carries the underlying cause. Otherwise it uses the outer message.
                        mensagemErro.AppendLine(String.Format("Motivo: Falha desconhecida. Descrição do erro: {0}", If(ex.InnerException IsNot Nothing, ex.InnerException.Message, ex.Message)))
                        mensagemErro.AppendLine(" ")
                    End Try

                    Try
                        ' Internal mail is sent even if the e-mail above failed. "<br>" tags are
                        ' removed from the content first, and the recipient and sender are given
                        ' as logins instead of addresses.
                        GeraMailInterno.GerarMailInterno(mensagemEmail.Conteudo.Replace("<br>", ""), usuario.Login_usr, usuarioDesaprovou, mensagemEmail.Assunto)
                    Catch ex As Exception
                        ' Internal-mail failures go to their own builder. This lets them be
                        ' reported under a separate heading from the e-mail failures.
                        mensagemErroChatInterno.AppendLine(String.Format("Login remetente: {0}", usuarioDesaprovou))
                        mensagemErroChatInterno.AppendLine(String.Format("Login de destino: {0}", usuario.Login_usr))
                        mensagemErroChatInterno.AppendLine(String.Format("Motivo: Falha desconhecida. Descrição do erro: {0}", ex.Message))
                        mensagemErroChatInterno.AppendLine(" ")
                    End Try

                End If

            Next

            ' One failed recipient is enough to mark the whole result failed, even if the others
            ' were notified. The header, a blank spacer and the details are assigned to Mensagem
            ' in that order.
            If mensagemErro.Length > 0 Then
                resultadoEmEmail.Sucesso = False
                resultadoEmEmail.Mensagem = "Para o(s) usuário(s) abaixo, não foi possível realizar a notificação via e-mail."
                resultadoEmEmail.Mensagem = " "
                resultadoEmEmail.Mensagem = mensagemErro.ToString
            End If

            ' Internal-mail failures also mark the result as failed. When both kinds occur,
            ' Mensagem holds both sets of details, since its setter appends.
            If mensagemErroChatInterno.Length > 0 Then
                resultadoEmEmail.Sucesso = False
                resultadoEmEmail.Mensagem = "Para o(s) usuário(s) abaixo, não foi possível realizar a notificação via correio eletrônico do UAU."
                resultadoEmEmail.Mensagem = " "
                resultadoEmEmail.Mensagem = mensagemErroChatInterno.ToString
            End If

            resultado = resultadoEmEmail

        Catch ex As Exception
            ' Exceptions that are not per-recipient send failures, such as a failed user query, go
            ' to the caller unchanged.
            Throw
        End Try
        Return resultado
    End Function


    ''' <summary>
    ''' Works out the approval structure that applies to the process and its pending entries. It
    ''' returns the pending entries below the user's position only when sequence validation fails
    ''' for that user. In every other case, including missing configuration, an unsupported type or
    ''' no pending entries, it returns an empty list.
    ''' </summary>
    Public Function RetornarListaDadosAprovacaoForaSequenciaUsuario(dadosAprovacao As DtoAprovacao) _
    As List(Of DtoDepartamento)

        Try
            Dim retorno As New ResultadoExecucao
            Dim listaDepartamento As List(Of DtoDepartamento) = Nothing
            Dim dadosAprovacaoEmpresa As New AprovEmpresa
            Dim estruturaAprovacaoDepto As New EstruturaAprovacao
            Dim estruAprovFaixaValor As Integer
            Dim listaRetorno As New List(Of DtoDepartamento)
            Dim departamento As New DtoDepartamento

            retorno.Sucesso = True
            estruAprovFaixaValor = 0

            ' For purchase orders of material, the lookup also takes a flag saying whether the
            ' order went over its limit. For example, PercExtrapolado 5 gives True and 0 gives
            ' False. The CType means dadosAprovacao must really be a
            ' DtoDadosAprovacaoPedidoCompra, or an InvalidCastException is thrown.
            If dadosAprovacao.TipoDoProcesso = EnTipoAprovacao.PedidoDeCompraMaterial Then
                dadosAprovacaoEmpresa = ConsultarAprovacaoEmpresaObraPedido(dadosAprovacao.CodigoDaEmpresa, dadosAprovacao.CodigoDaObra, (1 * (CType(dadosAprovacao, DtoDadosAprovacaoPedidoCompra).PercExtrapolado) > 0))
            Else
                ' A configuration specific to the obra is looked up first, but only when an obra
                ' code is present.
                If Not IsNothing(dadosAprovacao.CodigoDaObra) AndAlso Not dadosAprovacao.CodigoDaObra.Equals(String.Empty) Then
                    dadosAprovacaoEmpresa = ConsultarAprovacaoObra(dadosAprovacao.CodigoDaEmpresa, dadosAprovacao.CodigoDaObra, dadosAprovacao.EstruturaAprovacao)
                End If

                ' Falls back to the company-wide configuration when the obra lookup returned no
                ' rows.
                If dadosAprovacaoEmpresa.RowCount = 0 Then
                    dadosAprovacaoEmpresa = ConsultarEmpresaAprovacao(dadosAprovacao.CodigoDaEmpresa, dadosAprovacao.EstruturaAprovacao)
                End If
            End If

            If dadosAprovacaoEmpresa.RowCount > 0 Then
                'definir estrutura de aprovação por faixa de valor ou não.
                If IsDBNull(dadosAprovacaoEmpresa.GetColumn("NumEstruturaAprovacao_ApEmp")) Then
                    estruAprovFaixaValor = 0
                Else
                    estruAprovFaixaValor = dadosAprovacaoEmpresa.GetColumn("NumEstruturaAprovacao_ApEmp")
                End If

                'listar a estrutura de aprovação (por faixa de valor ou não)
                Select Case dadosAprovacao.TipoDoProcesso
                    Case EnTipoAprovacao.Contrato
                        If (estruAprovFaixaValor = 0) Then
                            listaDepartamento = CType(dadosAprovacao, DtoDadosAprovacaoContrato).ListarEstruturaDeAprovacao(CType(dadosAprovacao, DtoDadosAprovacaoContrato), dadosAprovacaoEmpresa)
                        Else
                            listaDepartamento = CType(dadosAprovacao, DtoDadosAprovacaoContrato).ListarEstruturaDeAprovacaoPorFaixaValor(CType(dadosAprovacao, DtoDadosAprovacaoContrato), dadosAprovacaoEmpresa)
                        End If
                    Case EnTipoAprovacao.PedidoDeCompraMaterial
                        If (estruAprovFaixaValor = 0) Then
                            listaDepartamento = CType(dadosAprovacao, DtoDadosAprovacaoPedidoCompra).ListarEstruturaDeAprovacao(CType(dadosAprovacao, DtoDadosAprovacaoPedidoCompra), dadosAprovacaoEmpresa)
                        Else
                            listaDepartamento = CType(dadosAprovacao, DtoDadosAprovacaoPedidoCompra).ListarEstruturaDeAprovacaoPorFaixaValor(CType(dadosAprovacao, DtoDadosAprovacaoPedidoCompra), dadosAprovacaoEmpresa)
                        End If
                    Case EnTipoAprovacao.PedidoDeCompraServico
                        If (estruAprovFaixaValor = 0) Then
                            listaDepartamento = CType(dadosAprovacao, DtoDadosAprovacaoServico).ListarEstruturaDeAprovacao(CType(dadosAprovacao, DtoDadosAprovacaoServico), dadosAprovacaoEmpresa)
                        Else
                            listaDepartamento = CType(dadosAprovacao, DtoDadosAprovacaoServico).ListarEstruturaDeAprovacaoPorFaixaValor(CType(dadosAprovacao, DtoDadosAprovacaoServico), dadosAprovacaoEmpresa)
                        End If
                    Case EnTipoAprovacao.RequisicaoCompra
                        If (estruAprovFaixaValor = 0) Then
                            listaDepartamento = CType(dadosAprovacao, DtoDadosAprovacaoRequisicaoCompra).ListarEstruturaDeAprovacao(CType(dadosAprovacao, DtoDadosAprovacaoRequisicaoCompra), dadosAprovacaoEmpresa)
                        Else
                            listaDepartamento = CType(dadosAprovacao, DtoDadosAprovacaoRequisicaoCompra).ListarEstruturaDeAprovacaoPorFaixaValor(CType(dadosAprovacao, DtoDadosAprovacaoRequisicaoCompra), dadosAprovacaoEmpresa)
                        End If
                    Case EnTipoAprovacao.FaturamentoDireto
                        If (estruAprovFaixaValor = 0) Then
                            listaDepartamento = CType(dadosAprovacao, DtoDadosAprovacaoRequisicaoCompra).ListarEstruturaDeAprovacao(CType(dadosAprovacao, DtoDadosAprovacaoRequisicaoCompra), dadosAprovacaoEmpresa)
                        Else
                            listaDepartamento = CType(dadosAprovacao, DtoDadosAprovacaoRequisicaoCompra).ListarEstruturaDeAprovacaoPorFaixaValor(CType(dadosAprovacao, DtoDadosAprovacaoRequisicaoCompra), dadosAprovacaoEmpresa)
                        End If
                    Case EnTipoAprovacao.Medicao
                        If (estruAprovFaixaValor = 0) Then
                            listaDepartamento = CType(dadosAprovacao, DtoDadosAprovacaoMedicao).ListarEstruturaDeAprovacao(CType(dadosAprovacao, DtoDadosAprovacaoMedicao), dadosAprovacaoEmpresa)
                        Else
                            listaDepartamento = CType(dadosAprovacao, DtoDadosAprovacaoMedicao).ListarEstruturaDeAprovacaoPorFaixaValor(CType(dadosAprovacao, DtoDadosAprovacaoMedicao), dadosAprovacaoEmpresa)
                        End If
                    Case EnTipoAprovacao.Simulacao
                        If (estruAprovFaixaValor = 0) Then
                            listaDepartamento = CType(dadosAprovacao, DtoDadosAprovacaoSimulacao).ListarEstruturaDeAprovacao(CType(dadosAprovacao, DtoDadosAprovacaoSimulacao), dadosAprovacaoEmpresa)
                        Else
                            listaDepartamento = CType(dadosAprovacao, DtoDadosAprovacaoSimulacao).ListarEstruturaDeAprovacaoPorFaixaValor(CType(dadosAprovacao, DtoDadosAprovacaoSimulacao), dadosAprovacaoEmpresa)
                        End If
                    Case EnTipoAprovacao.Planejamento
                        If (estruAprovFaixaValor = 0) Then
                            listaDepartamento = CType(dadosAprovacao, DtoDadosAprovacaoPainel).ListarEstruturaDeAprovacao(CType(dadosAprovacao, DtoDadosAprovacaoPainel), dadosAprovacaoEmpresa)
                        Else
                            listaDepartamento = CType(dadosAprovacao, DtoDadosAprovacaoPainel).ListarEstruturaDeAprovacaoPorFaixaValor(CType(dadosAprovacao, DtoDadosAprovacaoPainel), dadosAprovacaoEmpresa)
                        End If
                    Case EnTipoAprovacao.ConfirmacaoCotacao
                        If (estruAprovFaixaValor = 0) Then
                            listaDepartamento = CType(dadosAprovacao, DtoDadosAprovacaoSimulacaoConf).ListarEstruturaDeAprovacao(CType(dadosAprovacao, DtoDadosAprovacaoSimulacaoConf), dadosAprovacaoEmpresa)
                        Else
                            listaDepartamento = CType(dadosAprovacao, DtoDadosAprovacaoSimulacaoConf).ListarEstruturaDeAprovacaoPorFaixaValor(CType(dadosAprovacao, DtoDadosAprovacaoSimulacaoConf), dadosAprovacaoEmpresa)
                        End If
                    Case EnTipoAprovacao.FechamentoCompra
                        If (estruAprovFaixaValor = 0) Then
                            listaDepartamento = CType(dadosAprovacao, DtoDadosAprovacaoFechamentoCompra).ListarEstruturaDeAprovacao(CType(dadosAprovacao, DtoDadosAprovacaoFechamentoCompra), dadosAprovacaoEmpresa)
                        Else
                            listaDepartamento = CType(dadosAprovacao, DtoDadosAprovacaoFechamentoCompra).ListarEstruturaDeAprovacaoPorFaixaValor(CType(dadosAprovacao, DtoDadosAprovacaoFechamentoCompra), dadosAprovacaoEmpresa)
                        End If
                End Select

                ' Nothing and an empty list are handled the same way, so the code after this point
                ' can rely on listaDepartamento having at least one entry.
                If listaDepartamento Is Nothing OrElse listaDepartamento.Count = 0 Then
                    Return listaRetorno
                End If
            Else
                Return listaRetorno
            End If

            If listaDepartamento.Count > 0 Then
                Dim listaSemCargoSemDepartamento As List(Of DtoDepartamento)
                ' In VB, comparing with Nothing compares against the type's default value. If any
                ' entry has neither a department nor a role, the structure is treated as unusable
                ' and an empty list is returned.
                listaSemCargoSemDepartamento = listaDepartamento.Where(Function(usr) usr.CodigoDepartamento = Nothing AndAlso usr.CodigoCargo = Nothing).ToList

                If listaSemCargoSemDepartamento.Count > 0 Then
                    Return listaRetorno
                End If

                ' The variable is reused to hold the entries that have no approving user yet,
                ' which are the pending ones, sorted by OrdemAprovacao. The lowest order comes
                ' first, so FirstOrDefault below gives the next step in line.
                listaSemCargoSemDepartamento = listaDepartamento.
                    Where(Function(usr) usr.UsuarioAprovacao = String.Empty).
                    OrderBy(Function(usr) usr.OrdemAprovacao).ToList


                ' If no entries are pending, nothing can be out of sequence.
                If listaSemCargoSemDepartamento.Count = 0 Then
                    Return listaRetorno
                End If

                ' The structure kind, 0 or a structure number, is stored on the DTO before the DTO
                ' is passed to the three checks below.
                dadosAprovacao.EstruturaAprovFaixaValor = estruAprovFaixaValor

                ' AndAlso stops at the first check that fails. All three conditions must hold: the
                ' department or role exists in the structure for pending approvals, the first
                ' pending step is marked as sequential, and the user's sequence validation fails.
                ' FirstOrDefault cannot return Nothing here, because the list was checked to be
                ' non-empty.
                If ConsultarSeExisteDepartamentoCargoNaEstrutura(dadosAprovacao, listaSemCargoSemDepartamento, Aprovacao.Enumeradores.EnTipoConsultaAprovacao.Pendentes).Sucesso AndAlso
                    listaSemCargoSemDepartamento.FirstOrDefault.IsSequencia AndAlso
                    Not ValidarSequenciaAprovacaoUsuario(dadosAprovacao, listaSemCargoSemDepartamento).Sucesso Then
                    listaRetorno = RetornarSequenciaPendentesAprovacaoAbaixoSequenciaUsuario(dadosAprovacao, listaSemCargoSemDepartamento).ToList
                    Return listaRetorno
                End If
            End If

            Return listaRetorno
        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Deletes unfinished approvals of one process type, for the whole company when codigoObra is
    ''' empty or for one obra otherwise. It then removes justifications that are no longer linked to
    ''' any approval.
    ''' </summary>
    Public Function ExcluirAprovacaoNaoConcluida(tipoDoProcesso As EnTipoAprovacao,
                                                 codigoEmpresa As Integer,
                                                 Optional codigoObra As String = "") As ResultadoExecucao
        Try
            ' Returned as is. The results of the two deletion calls below are not used.
            Dim resultado As New ResultadoExecucao

            ' In VB, = "" is also True for a string that is Nothing, so leaving out codigoObra or
            ' passing Nothing both delete company-wide.
            If codigoObra = "" Then
                ExcluirAprovacaoNaoConcluidaPorEmpresa(tipoDoProcesso, codigoEmpresa)
            Else
                ExcluirAprovacaoNaoConcluidaPorObra(tipoDoProcesso, codigoEmpresa, codigoObra)
            End If

            ' Justification cleanup runs after the deletion, because only then have the
            ' justifications lost their approvals. PedidoExtrapolado is cleaned under the
            ' PedidoDeCompraMaterial type.
            ExcluirJustificativaSemVinculoComAprovacoes(If(tipoDoProcesso = EnTipoAprovacao.PedidoExtrapolado,
                                                            EnTipoAprovacao.PedidoDeCompraMaterial,
                                                            tipoDoProcesso))

            Return resultado
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Creates the concrete DTO class for the type and has it delete that type's unfinished
    ''' approvals for the company. resultado is passed to the DTO's method as an argument and is
    ''' then returned. A type with no case does nothing and returns a new result.
    ''' </summary>
    Public Function ExcluirAprovacaoNaoConcluidaPorEmpresa(tipoDoProcesso As EnTipoAprovacao, codigoEmpresa As Integer) As ResultadoExecucao
        Try
            Dim resultado As New ResultadoExecucao

            Select Case tipoDoProcesso
                Case EnTipoAprovacao.Contrato
                    Dim classeAprovacao As New DtoDadosAprovacaoContrato
                    classeAprovacao.ExcluirAprovacaoNaoConcluida(codigoEmpresa, resultado)
                Case EnTipoAprovacao.PedidoDeCompraMaterial
                    Dim classeAprovacao As New DtoDadosAprovacaoPedidoCompra
                    classeAprovacao.ExcluirAprovacaoNaoConcluida(codigoEmpresa, resultado)
                Case EnTipoAprovacao.PedidoDeCompraServico
                    Dim classeAprovacao As New DtoDadosAprovacaoServico
                    classeAprovacao.ExcluirAprovacaoNaoConcluida(codigoEmpresa, resultado)
                Case EnTipoAprovacao.Medicao
                    Dim classeAprovacao As New DtoDadosAprovacaoMedicao
                    classeAprovacao.ExcluirAprovacaoNaoConcluida(codigoEmpresa, resultado)
                Case EnTipoAprovacao.Simulacao
                    Dim classeAprovacao As New DtoDadosAprovacaoSimulacao
                    classeAprovacao.ExcluirAprovacaoNaoConcluida(codigoEmpresa, resultado)
                Case EnTipoAprovacao.Planejamento
                    Dim classeAprovacao As New DtoDadosAprovacaoPainel
                    classeAprovacao.ExcluirAprovacaoNaoConcluida(codigoEmpresa, resultado)
                Case EnTipoAprovacao.ConfirmacaoCotacao
                    Dim classeAprovacao As New DtoDadosAprovacaoSimulacaoConf
                    classeAprovacao.ExcluirAprovacaoNaoConcluida(codigoEmpresa, resultado)
                ' The extrapolated-order type uses the purchase-order class, but calls its
                ' separate method for extrapolated approvals.
                Case EnTipoAprovacao.PedidoExtrapolado
                    Dim classeAprovacao As New DtoDadosAprovacaoPedidoCompra
                    classeAprovacao.ExcluirAprovacaoNaoConcluidaExtrapolado(codigoEmpresa, resultado)
                Case EnTipoAprovacao.RequisicaoCompra
                    Dim classeAprovacao As New DtoDadosAprovacaoRequisicaoCompra
                    classeAprovacao.ExcluirAprovacaoNaoConcluida(codigoEmpresa, resultado)
                Case EnTipoAprovacao.FechamentoCompra
                    Dim classeAprovacao As New DtoDadosAprovacaoFechamentoCompra
                    classeAprovacao.ExcluirAprovacaoNaoConcluida(codigoEmpresa, resultado)
                Case EnTipoAprovacao.EmissaoPagamentos
                    Dim classeAprovacao As New DtoDadosAprovacaoEmissaoPagamentos
                    classeAprovacao.ExcluirAprovacaoNaoConcluida(codigoEmpresa, resultado)
                Case EnTipoAprovacao.FaturamentoDireto
                    Dim classeAprovacao As New DtoDadosAprovacaoFaturamentoDireto
                    classeAprovacao.ExcluirAprovacaoNaoConcluida(codigoEmpresa, resultado)
            End Select

            Return resultado
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Same dispatch as the company-wide version, but limited to one obra. Here the result comes
    ''' back from each DTO call. There is no case for Simulacao in this method, unlike the
    ''' company-wide version.
    ''' </summary>
    Public Function ExcluirAprovacaoNaoConcluidaPorObra(tipoDoProcesso As EnTipoAprovacao, codigoEmpresa As Integer, codigoObra As String) As ResultadoExecucao
        Dim resultado As New ResultadoExecucao
        resultado.Sucesso = True
        Try

            Select Case tipoDoProcesso
                Case EnTipoAprovacao.Contrato
                    Dim classeAprovacao As New DtoDadosAprovacaoContrato
                    resultado = classeAprovacao.ExcluirAprovacaoNaoConcluidaPorObra(codigoEmpresa, codigoObra)
                Case EnTipoAprovacao.PedidoDeCompraMaterial
                    Dim classeAprovacao As New DtoDadosAprovacaoPedidoCompra
                    resultado = classeAprovacao.ExcluirAprovacaoNaoConcluidaPorObra(codigoEmpresa, codigoObra)
                Case EnTipoAprovacao.PedidoDeCompraServico
                    Dim classeAprovacao As New DtoDadosAprovacaoServico
                    resultado = classeAprovacao.ExcluirAprovacaoNaoConcluidaPorObra(codigoEmpresa, codigoObra)
                Case EnTipoAprovacao.Medicao
                    Dim classeAprovacao As New DtoDadosAprovacaoMedicao
                    resultado = classeAprovacao.ExcluirAprovacaoNaoConcluidaPorObra(codigoEmpresa, codigoObra)
                Case EnTipoAprovacao.Planejamento
                    Dim classeAprovacao As New DtoDadosAprovacaoPainel
                    resultado = classeAprovacao.ExcluirAprovacaoNaoConcluidaPorObra(codigoEmpresa, codigoObra)
                Case EnTipoAprovacao.ConfirmacaoCotacao
                    Dim classeAprovacao As New DtoDadosAprovacaoSimulacaoConf
                    resultado = classeAprovacao.ExcluirAprovacaoNaoConcluidaPorObra(codigoEmpresa, codigoObra)
                Case EnTipoAprovacao.PedidoExtrapolado
                    Dim classeAprovacao As New DtoDadosAprovacaoPedidoCompra
                    ' Uses the purchase-order class and passes the type as a third argument to
                    ' tell it to delete extrapolated approvals. VB names are case-insensitive, so
                    ' Pedidoextrapolado is the same enum member as PedidoExtrapolado.
                    resultado = classeAprovacao.ExcluirAprovacaoNaoConcluidaPorObra(codigoEmpresa, codigoObra, EnTipoAprovacao.Pedidoextrapolado)
                Case EnTipoAprovacao.RequisicaoCompra
                    Dim classeAprovacao As New DtoDadosAprovacaoRequisicaoCompra
                    resultado = classeAprovacao.ExcluirAprovacaoNaoConcluidaPorObra(codigoEmpresa, codigoObra)
                Case EnTipoAprovacao.FechamentoCompra
                    Dim classeAprovacao As New DtoDadosAprovacaoFechamentoCompra
                    resultado = classeAprovacao.ExcluirAprovacaoNaoConcluidaPorObra(codigoEmpresa, codigoObra)
                Case EnTipoAprovacao.EmissaoPagamentos
                    Dim classeAprovacao As New DtoDadosAprovacaoEmissaoPagamentos
                    resultado = classeAprovacao.ExcluirAprovacaoNaoConcluidaPorObra(codigoEmpresa, codigoObra)
                Case EnTipoAprovacao.FaturamentoDireto
                    Dim classeAprovacao As New DtoDadosAprovacaoFaturamentoDireto
                    resultado = classeAprovacao.ExcluirAprovacaoNaoConcluidaPorObra(codigoEmpresa, codigoObra)
            End Select

            ' Sucesso starts True, so a type with no case reports success; otherwise the
            ' callee's result is returned as is.
            Return resultado
        Catch ex As Exception
            ' Exceptions from the DTO deletion calls go to the caller unchanged, so resultado is
            ' never returned in a failed state because of an exception.
            Throw
        End Try
    End Function

End Class
