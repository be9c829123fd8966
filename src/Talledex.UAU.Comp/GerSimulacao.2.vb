' Handles the approval stage of purchase simulations for a quotation. Service simulations get
' their approval flag and stage changed for each obra, and the quotation's own status is updated
' afterwards. Approving a material simulation splits each simulated item across obras in
' proportion to the quantities waiting in the temporary quotation table, writes confirmed rows,
' moves the items to stage 3, and then totals the value for each obra. Thin wrappers insert or
' delete single simulated items. Two bulk methods set the approval flag on every simulated item of
' a quotation with SQL built by string concatenation.
Imports Talledex.UAU.Repositorio
Imports UAUADODB


Partial Public Class GerSimulacao

#Region " Simulação - Aprovação "

    ''' <summary>
    ''' Works out which obras to touch: the given one, or all obras with confirmed simulations when
    ''' obra is blank. For each of them it updates the approval flag, either on the confirmed header
    ''' or on the per-supplier items, and moves the items to estagio. The cotação status is then set
    ''' once for the whole quotation. The defaults are fornecedor -1 and updating the header table.
    ''' </summary>
    Public Sub AlterarStatusSimulacaoDeCotacaoServico(ByVal empresa As Short, ByVal simulacao As Integer, ByVal cotacao As Integer, ByVal obra As String, ByVal usuario As String, ByVal statusAprovada As Byte, ByVal estagio As Byte, ByVal statusCotacao As Byte, Optional ByVal atualizarTabelaSimulacoesConf As Boolean = True, Optional ByVal fornecedor As Integer = -1)
        Dim simulacaoConf As New SimulacoesConfInfo()
        Dim itemSimuladoConfServ As New ItensSimuladosConfServInfo()
        Dim arItensSimuladoConfServ As New ItensSimuladosConfServ()
        Dim itemCotServ_temp As ItensCotServ_tempInfo
        Dim gerItemCotServ As New GerItensCotacaoServ()
        Dim resultado As New ResultadoExecucao()
        Dim comando As String
        Dim gerProcessoPagamento As New GerProcessoPagamento()
        Dim processoGeradoOK As Boolean
        Dim dadosProcParam As New DadosProcParam()
        Dim possuiParcelas As Boolean
        Dim info As New ItensSimuladosConfServ()
        Dim ger As New GerAprovacaoPlanejamento()
        Dim arObras As New List(Of String)
        Try

            ' Trim is called directly, so obra must not be Nothing; only blank or whitespace text
            ' triggers the lookup of every obra.
            If obra.Trim() = "" Then
                Dim simulacoes As SimulacoesConf = ConsultarObraDeSimulacoesConfPorEmpresaCotacaoSimulacao(empresa, cotacao, simulacao)
                While Not simulacoes.DefaultView.EOF
                    arObras.Add(simulacoes.ObraCot_Smlc)
                    simulacoes.DefaultView.MoveNext()
                End While
            Else
                arObras.Add(obra)
            End If

            For Each obraAtual As String In arObras

                ' For stage 3 the change continues only if at least one confirmed supplier row
                ' still has no payment process. If every row already has one, or no rows come
                ' back, the Sub exits before any update, including the final cotação update.
                If (estagio = 3) Then
                    dadosProcParam = gerProcessoPagamento.ConsultarDadosProcParamPorEmpresaCotacao(empresa, cotacao)
                    ' possuiParcelas and processoGeradoOK are declared outside the obra loop and
                    ' are never reset, so once True they stay True for later obras.
                    If dadosProcParam.RowCount > 0 AndAlso dadosProcParam.NumCsf_ProcPar <> 0 Then
                        possuiParcelas = True
                    End If

                    ' This query is keyed only on empresa, cotação and simulação, not on
                    ' obraAtual, so each obra iteration checks the same set of rows.
                    info = ConsultarItensSimulacoesConfirmadasDeServico(empresa, cotacao, simulacao, 0, possuiParcelas, "")

                    While Not info.DefaultView.EOF

                        ' The last argument is the row's NumCsf_comp when the quotation has parcel
                        ' data, otherwise -1. For example, NumCsf_ProcPar 0 leaves possuiParcelas
                        ' False and passes -1.
                        If Not Me.ExisteProcessoPgtoGeradoParaFornecedorDaSimulacao(info.GetColumn("Empresa_SimcServ"), info.GetColumn("Obra_SimcServ"), info.GetColumn("Cotacao_SimcServ"), info.GetColumn("CodForn_SimcServ"), info.GetColumn("NumSimu_SimcServ"), GerProcessoPagamento.TipoOrigemProcesso.Valor26, CInt(If(possuiParcelas, Dbl(info.GetColumn("NumCsf_comp")), -1))) Then
                            processoGeradoOK = True
                            Exit While
                        End If

                        info.MoveNext()
                    End While

                    If Not processoGeradoOK Then Exit Sub
                End If

                If atualizarTabelaSimulacoesConf Then
                    ' With no user given, the existing confirmed record is reloaded so its stored
                    ' date and user are kept. With a user, a new record is stamped with Now and
                    ' that user, and its other fields keep their default values.
                    If String.IsNullOrEmpty(usuario) Then
                        simulacaoConf = Me.ConsultarSimulacoesConf(empresa, cotacao, obraAtual, simulacao).GetInfoData()
                    Else
                        simulacaoConf.DataConf_Smlc = Now
                        simulacaoConf.UsrConf_Smlc = usuario
                    End If

                    simulacaoConf.Aprovada_Smlc = statusAprovada
                    simulacaoConf.Numero_Smlc = simulacao
                    simulacaoConf.Numcot_Smlc = cotacao
                    simulacaoConf.ObraCot_Smlc = obraAtual
                    simulacaoConf.Empresa_Smlc = empresa

                    Me.AlteraAprovaSimulacoesConf(simulacaoConf)
                Else
                    ' This path updates the approval flag on the service items for one supplier;
                    ' fornecedor keeps its -1 default when the caller omits it.
                    itemSimuladoConfServ.Aprovado_SimcServ = statusAprovada
                    itemSimuladoConfServ.Cotacao_SimcServ = cotacao
                    itemSimuladoConfServ.NumSimu_SimcServ = simulacao
                    itemSimuladoConfServ.Obra_SimcServ = obraAtual
                    itemSimuladoConfServ.Empresa_SimcServ = empresa
                    itemSimuladoConfServ.CodForn_SimcServ = fornecedor

                    Me.AlterarAprovadoItensSimuladosConfServ(itemSimuladoConfServ)
                End If

                ' Each confirmed service item of this obra and supplier sets its service in the
                ' temporary quotation table to estagio, with Cotada reset to 0.
                arItensSimuladoConfServ = Me.ConsultarItensSimuladosConfServ(empresa, cotacao, simulacao, obraAtual, fornecedor)

                While Not arItensSimuladoConfServ.DefaultView.EOF
                    itemCotServ_temp = New ItensCotServ_tempInfo
                    itemCotServ_temp.Empresa_ServTemp = empresa
                    itemCotServ_temp.Cotacao_ServTemp = cotacao
                    itemCotServ_temp.Serv_ServTemp = arItensSimuladoConfServ.Serv_SimcServ
                    itemCotServ_temp.Estagio_ServTemp = estagio
                    itemCotServ_temp.Cotada_ServTemp = 0
                    itemCotServ_temp.Obra_ServTemp = obraAtual
                    gerItemCotServ.AtualizaEstagioItens(itemCotServ_temp, "")

                    arItensSimuladoConfServ.DefaultView.MoveNext()
                End While
            Next

            ' Runs once after all obras. The numeric values are concatenated straight into the SQL
            ' text.
            comando = "UPDATE Cotacao " & _
                      "SET Status_cot = " & statusCotacao & _
                      " WHERE " & _
                      " Empresa_cot = " & empresa & _
                      " AND Num_cot = " & cotacao

            ' Runs through whichever ItensSimuladosConfServ instance was assigned last; if the
            ' obra list is empty, this is the one created at declaration.
            arItensSimuladoConfServ.ExecuteSql(comando.ToString())

            ' Status 2 also refuses the pending approval request for this cotação, simulação and
            ' fornecedor, with a fixed replanning message.
            If statusCotacao = 2 Then
                ger.RecusarSolicitacaoAprovacaoCotacao(empresa, cotacao, simulacao, fornecedor, "Houve replanejamento para o valor solicitado da compra.")
            End If

        Catch ex As Exception
            ' Throw rethrows with the original stack trace, so callers see the same exception as
            ' without the Try block.
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Each wrapper opens its own repository, performs one insert or delete, and disposes it
    ''' through Using even when the call throws.
    ''' </summary>
    Public Sub InserirItensSimulados(ByVal infoItens As ItensSimuladosInfo)
        Try
            Using arItensSimulados As New ItensSimulados()
                arItensSimulados.Insert(infoItens)
            End Using
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Sub DeletarItensSimulados(ByVal infoItens As ItensSimuladosInfo)
        Try
            Using arItensSimulados As New ItensSimulados()
                arItensSimulados.Delete(infoItens)
            End Using
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Same pattern as above, but for the service-item table.
    ''' </summary>
    Public Sub InserirItensSimuladosServ(ByVal infoItens As ItensSimuladosServInfo)
        Try
            Using arItensSimuladosServ As New ItensSimuladosServ()
                arItensSimuladosServ.Insert(infoItens)
            End Using
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Sub DeletarItensSimuladosServ(ByVal infoItens As ItensSimuladosServInfo)
        Try
            Using arItensSimuladosServ As New ItensSimuladosServ()
                arItensSimuladosServ.Delete(infoItens)
            End Using
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Walks the simulated items of one simulation. The first item with zero or negative price, or
    ''' a confirmed simulation already present for the quotation, ends the method with a
    ''' not-approved result. Otherwise it fills the confirmed tables and returns Sucesso True.
    ''' </summary>
    Public Function AprovarItensSimulados(ByVal infoSimulacoes As SimulacoesInfo) As ResultadoExecucao
        Try

            Dim resultado As New ResultadoExecucao
            Dim arSimulado As New Simulacoes
            Dim arSimuladoConf As New SimulacoesConf
            Dim arItensSimulados As New ItensSimulados
            Dim infoSimuladoConf As New SimulacoesConfInfo
            Dim infoItemSimuladoConf As New ItensSimuladosConfInfo
            Dim gerItensCotacao As New GerItensCotacao
            Dim arItemCotacao_temp As New ItensCot_temp
            Dim infoItemCotacao_temp As New ItensCot_tempInfo
            Dim gInsumos As New GerInsumosGeral
            Dim gEmpresas As New GerEmpresas
            Dim gPessoas As New GerPessoas

            Dim matriz As String = ""
            Dim somaQtdeCotada As Double = 0
            Dim percentual As Double = 0
            Dim qtde As Double = 0
            Dim rsDados As New Recordset
            Dim obraReplanejada As Boolean = False
            Dim replanejamentoMatriz As Boolean = False

            resultado.Sucesso = False

            'Lista de itens aprovados
            '------------------------
            arItensSimulados = Me.ConsultarItensSimulados(infoSimulacoes.Empresa_sml, infoSimulacoes.NumCot_sml, infoSimulacoes.Numero_Sml)
            While Not arItensSimulados.DefaultView.EOF
                ' 8.3 - Não deixar aprovar a simulação de um item com preço zero
                If arItensSimulados.Preco_Sim <= 0 Then
                    ' The message resolves the insumo, supplier and company codes to their
                    ' descriptions through three extra lookups.
                    Return Me.RetornaMensagemSimulacaoNaoAprovada(
                             infoSimulacoes,
                             False,
                             "O item [" & arItensSimulados.CodIns_Sim & " - " & gInsumos.ConsultarInsumosGeralPorChave(arItensSimulados.CodIns_Sim).Descr_ins & "] está com o preço zerado para o fornecedor [" & arItensSimulados.CodForn_Sim & " - " & gPessoas.ConsultarPessoasPorChave(arItensSimulados.CodForn_Sim).Nome_pes & "] na empresa [" & arItensSimulados.Empresa_sim & " - " & gEmpresas.ConsultarEmpresaChave(arItensSimulados.Empresa_sim).Desc_emp & "].",
                             "",
                             "aprovar")
                End If

                'Soma a quantidade do item simulado em itens aguardando aprovação
                '----------------------------------------------------------------
                infoItemCotacao_temp = New ItensCot_tempInfo
                infoItemCotacao_temp.Cotacao_temp = arItensSimulados.Cotacao_sim
                infoItemCotacao_temp.Insumo_temp = arItensSimulados.CodIns_Sim
                infoItemCotacao_temp.Empresa_temp = arItensSimulados.Empresa_sim
                infoItemCotacao_temp.Obra_temp = ""
                ' This is the total waiting quantity of this insumo in the quotation, queried with
                ' Obra_temp empty. It is the denominator for splitting between obras.
                somaQtdeCotada = gerItensCotacao.RetornaSomaQtdeItensCotTemp(infoItemCotacao_temp)

                'Consulta os itens que serão devolvidos
                '--------------------------------------
                rsDados = gerItensCotacao.ConsultarItensCotTempPorEmpresaCotacao(arItensSimulados.Empresa_sim, arItensSimulados.Cotacao_sim, "")

                ' obraReplanejada makes this block run only for the first item whose quotation has
                ' temporary rows. Because And is not short-circuiting, both sides are always
                ' evaluated.
                If Not rsDados.EOF And obraReplanejada = False Then
                    replanejamentoMatriz = False

                    While Not rsDados.EOF
                        ' Passing -1 as the simulation asks for any confirmed simulation of that
                        ' obra. Finding one stops the loop and leads to the rejection below.
                        If Not Me.ConsultarSimulacoesConf(rsDados.Fields("Empresa_temp").Value, rsDados.Fields("Cotacao_temp").Value, rsDados.Fields("Obra_temp").Value, -1).DefaultView.EOF Then
                            replanejamentoMatriz = True
                            Exit While
                        End If

                        ' Each obra in the temporary table gets a confirmed header with Aprovada 0
                        ' and Frete 0; its value is filled in at the end of the method.
                        infoSimuladoConf = New SimulacoesConfInfo
                        infoSimuladoConf.Empresa_Smlc = rsDados.Fields("Empresa_temp").Value
                        infoSimuladoConf.Numero_Smlc = infoSimulacoes.Numero_Sml
                        infoSimuladoConf.Numcot_Smlc = rsDados.Fields("Cotacao_temp").Value
                        infoSimuladoConf.ObraCot_Smlc = rsDados.Fields("Obra_temp").Value
                        infoSimuladoConf.Aprovada_Smlc = 0
                        infoSimuladoConf.Frete_Smlc = 0
                        Me.InserirSimulacoesConf(infoSimuladoConf)

                        rsDados.MoveNext()
                    End While

                    If replanejamentoMatriz = True Then
                        Return RetornaMensagemSimulacaoNaoAprovada(
                                 infoSimulacoes,
                                 False,
                                 "Não será possível continuar esta aprovação de simulação de compra, por que existe uma simulação confirmada para esta cotação." + vbCr + vbLf + "Por favor, entre em contato com o suporte!",
                                 "",
                                 "aprovar")
                    Else
                        obraReplanejada = True
                    End If
                End If

                ' The query is now narrowed to this insumo, giving one row per obra with its
                ' waiting quantity in SomaQtde.
                rsDados = gerItensCotacao.ConsultarItensCotTempPorEmpresaCotacao(infoSimulacoes.Empresa_sml, infoSimulacoes.NumCot_sml, arItensSimulados.CodIns_Sim)

                'Para cada item em cotacao_temp, será criado um item simulado conf com o percentual divido para cada obra
                '-------------------------------------------------------------------------------------------------------
                While Not rsDados.EOF

                    infoItemCotacao_temp = New ItensCot_tempInfo
                    infoItemCotacao_temp.Empresa_temp = infoSimulacoes.Empresa_sml
                    infoItemCotacao_temp.Cotacao_temp = infoSimulacoes.NumCot_sml
                    infoItemCotacao_temp.Insumo_temp = arItensSimulados.CodIns_Sim
                    infoItemCotacao_temp.Obra_temp = rsDados.Fields("Obra_temp").Value
                    arItemCotacao_temp = gerItensCotacao.ConsultarItensCot_Temp(infoItemCotacao_temp, False)

                    ' matriz is taken from the obra's ObraFisc_temp and becomes empty when no row
                    ' matches or the field is Nothing.
                    matriz = ""
                    If Not arItemCotacao_temp.DefaultView.EOF Then
                        matriz = If(arItemCotacao_temp.ObraFisc_temp Is Nothing, "", arItemCotacao_temp.ObraFisc_temp)
                    End If

                    ' This avoids division by zero. With a zero total each obra's percentual is
                    ' just its SomaQtde. somaQtdeCotada is recomputed for every item, so the
                    ' fallback does not carry over.
                    If somaQtdeCotada = 0 Then somaQtdeCotada = 1

                    ' Example: a total of 100, obra A with 60 and obra B with 40, and 50 simulated
                    ' give quantities of 30 for A and 20 for B.
                    percentual = rsDados.Fields("SomaQtde").Value / somaQtdeCotada
                    qtde = arItensSimulados.QtdeSimu_Sim * percentual

                    infoItemSimuladoConf = New ItensSimuladosConfInfo
                    infoItemSimuladoConf.Empresa_Simc = infoSimulacoes.Empresa_sml
                    infoItemSimuladoConf.Obra_Simc = rsDados.Fields("Obra_temp").Value
                    infoItemSimuladoConf.Cotacao_simc = infoSimulacoes.NumCot_sml
                    infoItemSimuladoConf.NumSimu_Simc = infoSimulacoes.Numero_Sml
                    infoItemSimuladoConf.CodIns_Simc = arItensSimulados.CodIns_Sim
                    infoItemSimuladoConf.CodForn_Simc = arItensSimulados.CodForn_Sim
                    infoItemSimuladoConf.Condicao_Simc = arItensSimulados.Condicao_Sim
                    infoItemSimuladoConf.QtdeSimu_Simc = qtde
                    infoItemSimuladoConf.Preco_Simc = arItensSimulados.Preco_Sim
                    infoItemSimuladoConf.Ipi_Simc = arItensSimulados.Ipi_Sim
                    infoItemSimuladoConf.ObraFisc_Simc = matriz
                    infoItemSimuladoConf.Aprovado_Simc = 0
                    infoItemSimuladoConf.Status_simc = 0
                    Me.InserirItensSimuladosConf(infoItemSimuladoConf)

                    'Atualiza os itens em cotação para estágio 3 - Simulado
                    '------------------------------------------------------
                    infoItemCotacao_temp.Empresa_temp = infoSimulacoes.Empresa_sml
                    ' With Obra_temp empty the stage update targets the insumo across the
                    ' quotation. It repeats once per obra row with the same values.
                    infoItemCotacao_temp.Cotacao_temp = infoSimulacoes.NumCot_sml
                    infoItemCotacao_temp.Insumo_temp = arItensSimulados.CodIns_Sim
                    infoItemCotacao_temp.Estagio_temp = 3
                    infoItemCotacao_temp.Cotada_temp = 0
                    infoItemCotacao_temp.Obra_temp = ""
                    gerItensCotacao.AtualizaEstagioItens(infoItemCotacao_temp, "")

                    rsDados.MoveNext()
                End While

                arItensSimulados.DefaultView.MoveNext()
            End While

            'Atualiza o valor da simulação confirmada de cada obra
            '------------------------------------------------------------------------
            rsDados = Me.ConsultarItensSimuladosConfParaGravar(infoSimulacoes)

            ' The simulation record supplies the number, quotation and freight flag copied into
            ' every obra header below.
            arSimulado = Me.ConsultarSimulacoes(infoSimulacoes.Empresa_sml, infoSimulacoes.NumCot_sml, infoSimulacoes.Numero_Sml)

            ' Each row returned by ConsultarItensSimuladosConfParaGravar carries an obra's total
            ' value and IPI sum. These overwrite the zeros written into that obra's header
            ' earlier.
            While Not rsDados.EOF
                infoSimuladoConf = New SimulacoesConfInfo
                infoSimuladoConf.ValorTot_Smlc = rsDados.Fields("Valor").Value
                infoSimuladoConf.Data_Smlc = Now
                infoSimuladoConf.Usr_Smlc = infoSimulacoes.Usr_Sml
                infoSimuladoConf.IpiTotal_Smlc = rsDados.Fields("SomaIPI_Simc").Value
                ' The freight field only records whether the simulation has freight: 1 for any
                ' nonzero Frete_Sml, otherwise 0.
                infoSimuladoConf.Frete_Smlc = IIf(arSimulado.Frete_Sml <> 0, 1, 0)
                infoSimuladoConf.Empresa_Smlc = infoSimulacoes.Empresa_sml
                infoSimuladoConf.Numero_Smlc = arSimulado.Numero_Sml
                infoSimuladoConf.Numcot_Smlc = arSimulado.NumCot_sml
                infoSimuladoConf.ObraCot_Smlc = rsDados.Fields("Obra_Simc").Value

                Me.AlteraValorSimulacoesConf(infoSimuladoConf)

                rsDados.MoveNext()
            End While

            ' This is reached only after every item passed its checks; the early returns leave the
            ' result built by RetornaMensagemSimulacaoNaoAprovada.
            resultado.Sucesso = True

            Return resultado

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Sets Aprovado_Sim on every simulated item of the cotação and company, whatever its
    ''' simulation number. The values are concatenated into the SQL.
    ''' </summary>
    Public Sub AlteraAprovaItensSimuladosPorEmpresaCotacao(ByVal infoSimulacoes As SimulacoesInfo)
        Dim ar As New AprovacaoSimulacao
        Try
            Dim comando As String = "UPDATE ItensSimulados "
            comando += " SET Aprovado_Sim = " & infoSimulacoes.Aprovada_Sml
            comando += " WHERE Cotacao_Sim = " & infoSimulacoes.NumCot_sml & " AND Empresa_Sim = " & infoSimulacoes.Empresa_sml
            ar.ExecuteSql(comando)

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Service counterpart of the method above: it updates Aprovado_SimServ for all service items
    ''' of the cotação and company.
    ''' </summary>
    Public Sub AlteraAprovaItensSimuladosPorEmpresaCotacaoServico(ByVal infoSimulacoes As SimulacoesInfo)
        Dim ar As New AprovacaoSimulacao
        Try
            Dim comando As String = "UPDATE ItensSimuladosServ "
            comando += " SET Aprovado_SimServ = " & infoSimulacoes.Aprovada_Sml
            comando += " WHERE Cotacao_SimServ = " & infoSimulacoes.NumCot_sml & " AND Empresa_SimServ = " & infoSimulacoes.Empresa_sml
            ar.ExecuteSql(comando)

        Catch ex As Exception
            Throw
        End Try
    End Sub

#End Region

End Class
