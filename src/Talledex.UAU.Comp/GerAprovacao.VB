Option Strict Off

Imports System.Web.Services
Imports Talledex.UAU.Comp.Aprovacao
Imports Talledex.UAU.Comp.Aprovacao.Enumeradores
Imports Talledex.UAU.Comp.Aprovacao.Classes
Imports Talledex.UAU.Comp.GerUsuarios
Imports Talledex.UAU.Repositorio
Imports System.Text

<ComClass()>
Partial Public Class GerAprovacao
Inherits DtoAprovacao
    Implements IDisposable

    Public Function ValidarEstruturaDeAprovacao(dadosAprovacao As DtoAprovacao,
                                       Optional tipoAprovacao As EnTipoConsultaAprovacao = EnTipoConsultaAprovacao.Pendentes) As ResultadoExecucao
        Try

            Dim resultado As New ResultadoExecucao()
            Dim mensagemErroAprovDepto As String = String.Empty
            Dim listaEstruturaDeAprovacao As List(Of DtoDepartamento) = Nothing

            Dim rsAprovEmpresa As AprovEmpresa = New AprovEmpresa()
            Dim rsEstruturaAprovacao As EstruturaAprovacao = New EstruturaAprovacao()

            Dim numEstFaixaValor As Integer
            Dim msgCriterio As String = String.Empty


            With dadosAprovacao

                Dim rsObraAprovacoes As New ObraAprovacoes
                Dim objEstruturaAprovEmpresa As New Classes.EstruturaAprovEmpresa
                resultado.Sucesso = True
                numEstFaixaValor = 0
                Select Case .TipoDoProcesso
                    Case 1
                        rsAprovEmpresa = ConsultarAprovacaoEmpresaObraPedido(.CodigoDaEmpresa, .CodigoDaObra, DirectCast(dadosAprovacao, DtoDadosAprovacaoPedidoCompra).PercExtrapolado > 0)
                    Case 8, 11
                        rsAprovEmpresa = ConsultarAprovacaoEmpresaObraRequisicao(.CodigoDaEmpresa, .CodigoDaObra, DirectCast(dadosAprovacao, DtoDadosAprovacaoRequisicaoCompra).PercExtrapolado > 0, dadosAprovacao.EstruturaAprovacao, dadosAprovacao.TipoDoProcesso)
                    Case Else
                        If Not IsNothing(.CodigoDaObra) AndAlso Not .CodigoDaObra.Equals(String.Empty) Then
                            rsAprovEmpresa = ConsultarAprovacaoObra(.CodigoDaEmpresa, .CodigoDaObra, .EstruturaAprovacao)
                        End If

                        If rsAprovEmpresa.RowCount = 0 Then
                            If Not ({EnTipoAprovacao.Simulacao, EnTipoAprovacao.EmissaoPagamentos}.Contains(.TipoDoProcesso)) Then
                                rsObraAprovacoes = rsObraAprovacoes.ConsultarObraAprovacoesPorChave(.CodigoDaEmpresa, .CodigoDaObra)
                                If rsObraAprovacoes.RowCount > 0 Then
                                    If rsObraAprovacoes.GetColumn(objEstruturaAprovEmpresa.retornaColunaNumAprovObra(.EstruturaAprovacao)) & "" = "" Then
                                        rsAprovEmpresa = ConsultarEmpresaAprovacao(.CodigoDaEmpresa, .EstruturaAprovacao)
                                    End If
                                End If
                            Else
                                rsAprovEmpresa = ConsultarEmpresaAprovacao(.CodigoDaEmpresa, .EstruturaAprovacao)
                            End If
                        End If
                End Select

                If rsAprovEmpresa.RowCount > 0 Then

                    If IsDBNull(rsAprovEmpresa.GetColumn("NumEstruturaAprovacao_ApEmp")) Then
                        numEstFaixaValor = 0
                    Else
                        numEstFaixaValor = CInt(rsAprovEmpresa.GetColumn("NumEstruturaAprovacao_ApEmp"))
                    End If

                    Select Case .TipoDoProcesso

                        Case EnTipoAprovacao.Contrato
                            msgCriterio = "Tipo do controle de aprovação [0 - Contrato de Serviço ou Material] " &
                            If(Not String.IsNullOrEmpty(DirectCast(rsAprovEmpresa, _AprovEmpresa).Obra_ApEmp), "por obra.", "por empresa.")

                            If numEstFaixaValor = 0 Then
                                listaEstruturaDeAprovacao = DirectCast(dadosAprovacao, DtoDadosAprovacaoContrato).ListarEstruturaDeAprovacao(DirectCast(dadosAprovacao, DtoDadosAprovacaoContrato), rsAprovEmpresa)
                            Else
                                listaEstruturaDeAprovacao = DirectCast(dadosAprovacao, DtoDadosAprovacaoContrato).ListarEstruturaDeAprovacaoPorFaixaValor(DirectCast(dadosAprovacao, DtoDadosAprovacaoContrato), rsAprovEmpresa)
                            End If

                        Case EnTipoAprovacao.PedidoDeCompraMaterial
                            msgCriterio = "Tipo do controle de aprovação " &
                            If(DirectCast(rsAprovEmpresa, _AprovEmpresa).Tipo_ApEmp = EnTipoAprovacaoDepto.PedidoExtrapolado, "[6 - Item extrapolado] ", "[1 - Pedido de compra] ") &
                            If(Not String.IsNullOrEmpty(DirectCast(rsAprovEmpresa, _AprovEmpresa).Obra_ApEmp), "por obra.", "por empresa.")

                            If numEstFaixaValor = 0 Then
                                listaEstruturaDeAprovacao = DirectCast(dadosAprovacao, DtoDadosAprovacaoPedidoCompra).ListarEstruturaDeAprovacao(DirectCast(dadosAprovacao, DtoDadosAprovacaoPedidoCompra), rsAprovEmpresa)
                            Else
                                listaEstruturaDeAprovacao = DirectCast(dadosAprovacao, DtoDadosAprovacaoPedidoCompra).ListarEstruturaDeAprovacaoPorFaixaValor(DirectCast(dadosAprovacao, DtoDadosAprovacaoPedidoCompra), rsAprovEmpresa)
                            End If

                        Case EnTipoAprovacao.PedidoDeCompraServico
                            msgCriterio = "Tipo do controle de aprovação " &
                                    "[1 - Pedido de compra] " &
                                    If(Not String.IsNullOrEmpty(DirectCast(rsAprovEmpresa, _AprovEmpresa).Obra_ApEmp), "por obra.", "por empresa.")

                            If numEstFaixaValor = 0 Then
                                listaEstruturaDeAprovacao = DirectCast(dadosAprovacao, DtoDadosAprovacaoServico).ListarEstruturaDeAprovacao(DirectCast(dadosAprovacao, DtoDadosAprovacaoServico), rsAprovEmpresa)
                            Else
                                listaEstruturaDeAprovacao = DirectCast(dadosAprovacao, DtoDadosAprovacaoServico).ListarEstruturaDeAprovacaoPorFaixaValor(DirectCast(dadosAprovacao, DtoDadosAprovacaoServico), rsAprovEmpresa)
                            End If

                        Case EnTipoAprovacao.RequisicaoCompra
                            msgCriterio = "Tipo do controle de aprovação " &
                                If(DirectCast(rsAprovEmpresa, _AprovEmpresa).Tipo_ApEmp = EnTipoAprovacaoDepto.PedidoExtrapolado, "[6 - Item extrapolado] ", "[7 - Requisição de compra] ") &
                                If(Not String.IsNullOrEmpty(DirectCast(rsAprovEmpresa, _AprovEmpresa).Obra_ApEmp), "por obra.", "por empresa.")

                            If numEstFaixaValor = 0 Then
                                listaEstruturaDeAprovacao = DirectCast(dadosAprovacao, DtoDadosAprovacaoRequisicaoCompra).ListarEstruturaDeAprovacao(DirectCast(dadosAprovacao, DtoDadosAprovacaoRequisicaoCompra), rsAprovEmpresa)
                            Else
                                listaEstruturaDeAprovacao = DirectCast(dadosAprovacao, DtoDadosAprovacaoRequisicaoCompra).ListarEstruturaDeAprovacaoPorFaixaValor(DirectCast(dadosAprovacao, DtoDadosAprovacaoRequisicaoCompra), rsAprovEmpresa)
                            End If

                        Case EnTipoAprovacao.FaturamentoDireto
                            msgCriterio = "Tipo do controle de aprovação " &
                            If(DirectCast(rsAprovEmpresa, _AprovEmpresa).Tipo_ApEmp = EnTipoAprovacaoDepto.PedidoExtrapolado, "[6 - Item extrapolado] ", "[10 - Faturamento direto] ") &
                            If(Not String.IsNullOrEmpty(DirectCast(rsAprovEmpresa, _AprovEmpresa).Obra_ApEmp), "por obra.", "por empresa.")

                            If numEstFaixaValor = 0 Then
                                listaEstruturaDeAprovacao = DirectCast(dadosAprovacao, DtoDadosAprovacaoRequisicaoCompra).ListarEstruturaDeAprovacao(DirectCast(dadosAprovacao, DtoDadosAprovacaoRequisicaoCompra), rsAprovEmpresa)
                            Else
                                listaEstruturaDeAprovacao = DirectCast(dadosAprovacao, DtoDadosAprovacaoRequisicaoCompra).ListarEstruturaDeAprovacaoPorFaixaValor(DirectCast(dadosAprovacao, DtoDadosAprovacaoRequisicaoCompra), rsAprovEmpresa)
                            End If

                        Case EnTipoAprovacao.Medicao
                            msgCriterio = "Tipo do controle de aprovação [2 - Controle de Medições] " &
                                If(Not String.IsNullOrEmpty(DirectCast(rsAprovEmpresa, _AprovEmpresa).Obra_ApEmp), "por obra.", "por empresa.")

                            If numEstFaixaValor = 0 Then
                                listaEstruturaDeAprovacao = DirectCast(dadosAprovacao, DtoDadosAprovacaoMedicao).ListarEstruturaDeAprovacao(DirectCast(dadosAprovacao, DtoDadosAprovacaoMedicao), rsAprovEmpresa)
                            Else
                                listaEstruturaDeAprovacao = DirectCast(dadosAprovacao, DtoDadosAprovacaoMedicao).ListarEstruturaDeAprovacaoPorFaixaValor(DirectCast(dadosAprovacao, DtoDadosAprovacaoMedicao), rsAprovEmpresa)
                            End If

                        Case EnTipoAprovacao.Simulacao
                            msgCriterio = "Tipo do controle de aprovação [3 - Simulação de compra]."

                            If numEstFaixaValor = 0 Then
                                listaEstruturaDeAprovacao = DirectCast(dadosAprovacao, DtoDadosAprovacaoSimulacao).ListarEstruturaDeAprovacao(DirectCast(dadosAprovacao, DtoDadosAprovacaoSimulacao), rsAprovEmpresa)
                            Else
                                listaEstruturaDeAprovacao = DirectCast(dadosAprovacao, DtoDadosAprovacaoSimulacao).ListarEstruturaDeAprovacaoPorFaixaValor(DirectCast(dadosAprovacao, DtoDadosAprovacaoSimulacao), rsAprovEmpresa)
                            End If
                        Case EnTipoAprovacao.Planejamento
                            msgCriterio = "Tipo do controle de aprovação [4 - Planejamento] " &
                                If(Not String.IsNullOrEmpty(DirectCast(rsAprovEmpresa, _AprovEmpresa).Obra_ApEmp), "por obra.", "por empresa.")

                            If numEstFaixaValor = 0 Then
                                listaEstruturaDeAprovacao = DirectCast(dadosAprovacao, DtoDadosAprovacaoPainel).ListarEstruturaDeAprovacao(DirectCast(dadosAprovacao, DtoDadosAprovacaoPainel), rsAprovEmpresa)
                            Else
                                listaEstruturaDeAprovacao = DirectCast(dadosAprovacao, DtoDadosAprovacaoPainel).ListarEstruturaDeAprovacaoPorFaixaValor(DirectCast(dadosAprovacao, DtoDadosAprovacaoPainel), rsAprovEmpresa)
                            End If

                        Case EnTipoAprovacao.ConfirmacaoCotacao
                            msgCriterio = "Tipo do controle de aprovação [5 - Confirmação de cotação] " &
                                If(Not String.IsNullOrEmpty(DirectCast(rsAprovEmpresa, _AprovEmpresa).Obra_ApEmp), "por obra.", "por empresa.")

                            If numEstFaixaValor = 0 Then
                                listaEstruturaDeAprovacao = DirectCast(dadosAprovacao, DtoDadosAprovacaoSimulacaoConf).ListarEstruturaDeAprovacao(DirectCast(dadosAprovacao, DtoDadosAprovacaoSimulacaoConf), rsAprovEmpresa)
                            Else
                                listaEstruturaDeAprovacao = DirectCast(dadosAprovacao, DtoDadosAprovacaoSimulacaoConf).ListarEstruturaDeAprovacaoPorFaixaValor(DirectCast(dadosAprovacao, DtoDadosAprovacaoSimulacaoConf), rsAprovEmpresa)
                            End If

                        Case EnTipoAprovacao.FechamentoCompra
                            msgCriterio = "Tipo do controle de aprovação [8 - Fechamento de compra] " &
                            If(Not String.IsNullOrEmpty(DirectCast(rsAprovEmpresa, _AprovEmpresa).Obra_ApEmp), "por obra.", "por empresa.")

                            If numEstFaixaValor = 0 Then
                                listaEstruturaDeAprovacao = DirectCast(dadosAprovacao, DtoDadosAprovacaoFechamentoCompra).ListarEstruturaDeAprovacao(DirectCast(dadosAprovacao, DtoDadosAprovacaoFechamentoCompra), rsAprovEmpresa)
                            Else
                                listaEstruturaDeAprovacao = DirectCast(dadosAprovacao, DtoDadosAprovacaoFechamentoCompra).ListarEstruturaDeAprovacaoPorFaixaValor(DirectCast(dadosAprovacao, DtoDadosAprovacaoFechamentoCompra), rsAprovEmpresa)
                            End If

                        Case EnTipoAprovacao.EmissaoPagamentos
                            msgCriterio = "Tipo do controle de aprovação [9 - Emissão de pagamentos] " &
                            If(Not String.IsNullOrEmpty(DirectCast(rsAprovEmpresa, _AprovEmpresa).Obra_ApEmp), "por obra.", "por empresa.")
                            If numEstFaixaValor = 0 Then
                                listaEstruturaDeAprovacao = DirectCast(dadosAprovacao, DtoDadosAprovacaoEmissaoPagamentos).ListarEstruturaDeAprovacao(DirectCast(dadosAprovacao, DtoDadosAprovacaoEmissaoPagamentos), rsAprovEmpresa)
                            Else
                                listaEstruturaDeAprovacao = DirectCast(dadosAprovacao, DtoDadosAprovacaoEmissaoPagamentos).ListarEstruturaDeAprovacaoPorFaixaValor(DirectCast(dadosAprovacao, DtoDadosAprovacaoEmissaoPagamentos), rsAprovEmpresa)
                            End If
                    End Select


                    If listaEstruturaDeAprovacao.Count = 0 Then
                        rsEstruturaAprovacao = ConsultarEstruturaDeValorAprovacaoPorChave(numEstFaixaValor)
                        If rsEstruturaAprovacao.RowCount > 0 Then
                            Select Case .Acao
                                Case EnAcao.Aprovacao
                                    mensagemErroAprovDepto = String.Format("Não existe faixa de aprovação definida para o valor solicitado {0}. " & vbCrLf &
                                                "Consulte a estrutura de aprovação {1} - {2} ",
                                                FormatNumber(.ValorSolicitado, 2), rsEstruturaAprovacao.Num_EstAp, rsEstruturaAprovacao.Descricao_EstAp) & vbCrLf & msgCriterio
                                    resultado.AddMensagem(mensagemErroAprovDepto)
                                    resultado.Sucesso = False
                            End Select
                            Return resultado
                        Else
                            Return resultado
                        End If
                    End If

                    Select Case .Acao

                        Case EnAcao.Aprovacao

                            Dim listaAprovDepto As List(Of DtoDepartamento)

                            listaAprovDepto = Enumerable.ToList(Enumerable.Where(Of DtoDepartamento)(listaEstruturaDeAprovacao, Function(usr As DtoDepartamento) usr.UsuarioAprovacao = .UsuarioLogado))

                            If listaAprovDepto.Count > 0 Then
                                If (tipoAprovacao = EnTipoConsultaAprovacao.Pendentes) Then
                                    resultado.AddMensagem(String.Format("O(a) usuário(a) {0} já realizou a aprovação!",
                                        UCase(.UsuarioLogado)))
                                    resultado.Sucesso = False
                                    Return resultado
                                End If
                            End If

                            listaAprovDepto = Enumerable.ToList(Enumerable.OrderBy(Enumerable.Where(listaEstruturaDeAprovacao, Function(usr As DtoDepartamento) usr.UsuarioAprovacao = String.Empty), Function(usr As DtoDepartamento) usr.OrdemAprovacao))

                            If listaAprovDepto.Count = 0 Then
                                Return resultado
                            End If

                            listaAprovDepto = Enumerable.ToList(listaEstruturaDeAprovacao)
                            dadosAprovacao.EstruturaAprovFaixaValor = numEstFaixaValor
                            resultado = ConsultarSeExisteDepartamentoCargoNaEstrutura(dadosAprovacao, listaAprovDepto, tipoAprovacao)
                            If Not resultado.Sucesso Then
                                resultado.AddMensagem(msgCriterio)
                                Return resultado
                            End If

                            If (tipoAprovacao = EnTipoConsultaAprovacao.PendentesNaEstrutura) Then
                                Return resultado
                            End If

                            listaAprovDepto = Enumerable.ToList(Enumerable.OrderBy(Enumerable.Where(listaEstruturaDeAprovacao, Function(usr As DtoDepartamento) usr.UsuarioAprovacao = String.Empty), Function(usr As DtoDepartamento) usr.OrdemAprovacao))
                            If Enumerable.FirstOrDefault(listaAprovDepto).IsSequencia Then
                                resultado = ValidarSequenciaAprovacaoUsuario(dadosAprovacao, listaAprovDepto)
                                If Not resultado.Sucesso Then
                                    If .CodigoDepartamento <> "" Then
                                        .listaSeqPendAprovAbaixoSeqUsuarioLog = RetornarSequenciaPendentesAprovacaoAbaixoSequenciaUsuario(dadosAprovacao, listaAprovDepto)
                                        .IsAprovForaSequencia = True
                                    End If

                                    Return resultado
                                End If
                            End If

                        Case EnAcao.Desaprovacao

                            Dim listaSequenciaAprovacao = (From dpto In listaEstruturaDeAprovacao
                                                           Where dpto.UsuarioAprovacao <> String.Empty
                                                           Order By dpto.OrdemAprovacao Descending
                                                           Select dpto).ToList

                            If (From dpto In listaEstruturaDeAprovacao
                                Where dpto.UsuarioAprovacao = .UsuarioLogado).Count = 0 Then
                                Return resultado
                            End If


                            If listaSequenciaAprovacao.Count > 0 Then

                                If listaSequenciaAprovacao.FirstOrDefault.IsSequencia AndAlso
                                    UCase(listaSequenciaAprovacao.FirstOrDefault.UsuarioAprovacao) <> UCase(.UsuarioLogado) Then

                                    resultado.AddMensagem("A desaprovação deve ser realizada na seguinte ordem:")

                                    For Each dpto As DtoDepartamento In listaSequenciaAprovacao
                                        If numEstFaixaValor = 0 Then
                                            resultado.AddMensagem(String.Format("{0}º - {1} - {2} - {3}",
                                            dpto.OrdemAprovacao, dpto.CodigoDepartamento, dpto.Departamento,
                                            dpto.UsuarioAprovacao))
                                        Else
                                            resultado.AddMensagem(String.Format("{0}º - {1} - {2} - {3} - {4} - {5}",
                                            dpto.OrdemAprovacao, dpto.CodigoDepartamento, dpto.Departamento, dpto.CodigoCargo, dpto.DescricaoCargo,
                                            dpto.UsuarioAprovacao))
                                        End If
                                    Next
                                    resultado.AddMensagem(msgCriterio)
                                    resultado.Sucesso = False
                                End If
                            End If

                        Case EnAcao.Reprovacao

                            Dim mensagemErroAprovDeptoUsuario As New StringBuilder
                            Dim objUsuario As New GerUsuarios
                            Dim listaDepartamentos As List(Of DepartamentoCargoUsuario) = objUsuario.ConsultarDepartamentosECargosPorUsuario(.UsuarioLogado).GetToList(Of DepartamentoCargoUsuario)

                            If numEstFaixaValor = 0 Then
                                resultado.Sucesso = listaEstruturaDeAprovacao.Any(Function(dpto) (From RecordUser In listaDepartamentos Where RecordUser.codDepto = dpto.CodigoDepartamento).Any)
                            Else
                                resultado.Sucesso = listaEstruturaDeAprovacao.Any(Function(dpto) CoincideCargoCodigoEntidades(dpto.CodigoEmpresa,
                                                                                                                      dpto.CodigoDepartamento,
                                                                                                                      dpto.CodigoCargo,
                                                                                                                      listaDepartamentos))
                            End If


                            If resultado.Sucesso Then
                                Return resultado
                            Else
                                mensagemErroAprovDeptoUsuario.AppendLine("A estrutura da aprovação para reprovação exige usuário com a seguinte lotação: ")
                                For Each dpto As DtoDepartamento In listaEstruturaDeAprovacao
                                    mensagemErroAprovDeptoUsuario.AppendLine("Departamento: " & String.Format("[{0} - {1}] ",
                                    dpto.CodigoDepartamento, dpto.Departamento))

                                    If numEstFaixaValor <> 0 Then
                                        mensagemErroAprovDeptoUsuario.AppendLine("Cargo: " & String.Format("[{0} - {1}]",
                                           dpto.CodigoCargo, dpto.DescricaoCargo))
                                    End If

                                    If listaEstruturaDeAprovacao.IndexOf(dpto) <> listaEstruturaDeAprovacao.Count - 1 Then
                                        mensagemErroAprovDeptoUsuario.AppendLine("ou ")
                                    End If
                                Next

                                mensagemErroAprovDeptoUsuario.AppendLine("")
                                mensagemErroAprovDeptoUsuario.AppendLine("Departamentos e cargos do usuário")
                                mensagemErroAprovDeptoUsuario.AppendLine(String.Format("{0}",
                                        String.Join(Environment.NewLine,
                                                    listaDepartamentos.Select(Function(x) ("Departamento: " & x.codDepto) & "-" & x.descDepto &
                                                                               String.Format("{0}", If(String.IsNullOrEmpty(x.codCargo), "", " e cargo: " & x.codCargo & "-" & x.descCargo))))))
                                resultado.Mensagem = mensagemErroAprovDeptoUsuario.ToString
                            End If
                    End Select
                End If
            End With

            Return resultado

        Catch ex As Exception
            Throw
        End Try

    End Function


End Class
