' Holds validation and lookup routines for purchase requisitions: fiscal service code conflicts in
' corporate agreements, past dates on direct-billing requisitions, approval-limit totals, delivery
' and payment dates, permissions, queries by order number and address configuration. Past-date
' handling needs a fixed call order. IniciarControleRespostaAlteracaoDatasFatDireto resets the
' _RespostaConfirmaAlteracaoDatasFatDireto field, RetornarDecisaoAlterarDatasReqCompraFatDireto
' asks the user once and stores the answer there, and ValidarDatasReqCompraFatDireto reads that
' answer for each requisition. The rejection check reads the shared _DadosRequisicaoCompra field
' instead of taking parameters. Order lists go through MontarListaNumericaPedidos before they
' reach SQL text.
Imports System
Imports System.Text
Imports UAUADODB
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.WhereParameter
Imports Talledex.UAU.DAL.AggregateParameter
Imports Talledex.UAU.Comp.GerRequisicaoCompra

Partial Public Class GerRequisicaoCompra

#Region "Procedimentos Públicos DeParaPermissao"

    ''' <summary>
    ''' Finds the corporate agreements where the requested services map to more than one fiscal
    ''' service code, and builds one message that lists each such supplier and agreement with its
    ''' services grouped by code. Sucesso is set True only when no agreement is found.
    ''' </summary>
    Public Function ValidarCSFDiferentesServicosAcordoCorporativo(ByVal servicosReqAcordo As String) As ResultadoExecucao
        Try
            Dim _resultado As New ResultadoExecucao
            Dim _composicao As New Composicoes
            Dim _sql As New System.Text.StringBuilder
            Dim _acordosFornecedor As Recordset
            Dim _sqlEntity As New Talledex.UAU.DAL.SqlClientEntity

            ' servicosReqAcordo is a comma-separated list read as three-field rows, with Campo1
            ' matched to the agreement number and Campo2 to the service code. The inner DISTINCT
            ' keeps one row per (code, agreement) pair, so HAVING COUNT > 1 flags agreements with
            ' two or more distinct codes. COUNT ignores NULL codes, so one coded service plus
            ' uncoded ones is not flagged.
            _sql.Append(String.Format("SELECT NumAc_acs, CodForn_ac, nome_pes
                           FROM (SELECT DISTINCT NumCsf_comp, NumAc_acs
                                   FROM AcordoCorporativoServicos
                             INNER JOIN dbo.fn_ListForTableThreeFields('{0}',',') as servAc
                                     ON NumAc_acs = servAc.Campo1
                                    AND CodServ_acs = servAc.Campo2 
                             INNER JOIN Composicoes
                                     ON CodServ_acs = Cod_comp) AS TAB
                             INNER JOIN AcordoCorporativo
                                     ON Num_ac = NumAc_acs
                                INNER JOIN Pessoas
                                     ON CodForn_ac =  cod_pes
                                GROUP BY NumAc_acs, CodForn_ac, nome_pes
                                 HAVING COUNT(NumCsf_comp) > 1", Replace(servicosReqAcordo, "'", "''")))

            _acordosFornecedor = _sqlEntity.LoadSqlRecordset(_sql.ToString)

            ' No flagged agreement means success, and the message stays untouched.
            If (_acordosFornecedor.RecordCount = 0) Then
                _resultado.Sucesso = True
                Return _resultado
            End If

            _resultado.Mensagem = "Existem composições com código de serviço fiscal diferentes para o mesmo fornecedor e acordo corporativo: "
            _resultado.AddMensagem(" ")

            ' Walks each flagged agreement and adds a supplier line, an agreement line, the
            ' services grouped by code and a blank separator line.
            While (Not _acordosFornecedor.EOF)
                _resultado.AddMensagem("Fornecedor: " & _acordosFornecedor.Fields("CodForn_ac").Value & " - " & _acordosFornecedor.Fields("nome_pes").Value)
                _resultado.AddMensagem("Acordo: " & _acordosFornecedor.Fields("NumAc_acs").Value)

                _sql.Clear()

                ' Reloads the agreement's services, this time with NULL codes turned into 0 so
                ' they can be grouped and listed as having no code.
                _sql.Append(String.Format("SELECT DISTINCT Composicoes.Cod_comp, Composicoes.Descr_comp, 
                                             ISNULL(Composicoes.NumCsf_comp,0) As NumCsf_comp
                             FROM AcordoCorporativoServicos
                                  INNER JOIN dbo.fn_ListForTableThreeFields('{0}',',') as servAc
                                          ON NumAc_acs = servAc.Campo1 AND
                                             CodServ_acs = servAc.Campo2 
                             INNER JOIN Composicoes
                                     ON CodServ_acs = Cod_comp
                             WHERE NumAc_acs = {1}", Replace(servicosReqAcordo, "'", "''"), _acordosFornecedor.Fields("NumAc_acs").Value))

                _composicao.loadDefaultView(_sql.ToString)
                Dim QtCsfChavePrimaria As List(Of ComposicoesInfo) = _composicao.GetToList(Of ComposicoesInfo)()

                ' Reduces the list to one entry per distinct code. For example, services A (code
                ' 5), B (code 7) and C (code 5) give the codes 5 and 7.
                Dim listaCSF As List(Of ComposicoesInfo) = QtCsfChavePrimaria.GroupBy(Function(x) x.NumCsf_comp) _
                                      .Select(Function(y) New ComposicoesInfo() With {
                                                             .NumCsf_comp = y.Key}).ToList()


                For Each csn In listaCSF

                    ' Code 0 comes from the ISNULL above and is shown as "no fiscal service code".
                    If csn.NumCsf_comp = 0 Then
                        _resultado.AddMensagem("Não possui código de serviço fiscal")
                    Else
                        _resultado.AddMensagem(String.Format("Código de serviço fiscal: {0}", csn.NumCsf_comp))
                    End If

                    ' Lists under each code the services that carry it, indented by six spaces.
                    For Each servsAc In QtCsfChavePrimaria.Where(Function(s) s.NumCsf_comp = csn.NumCsf_comp).ToList()
                        _resultado.AddMensagem(Space(6) & servsAc.Cod_comp & " - " & servsAc.Descr_comp)
                    Next
                Next

                _resultado.AddMensagem(" ")

                ' Without MoveNext the While loop would never reach EOF.
                _acordosFornecedor.MoveNext()
            End While

            Return _resultado

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Ao validar a latência deve-se iniciar a variável para que ao validar a data de vencimento não seja feita outra confirmação
    ''' </summary>
    Public Sub IniciarControleRespostaAlteracaoDatasFatDireto()
        'Iniciar e limpar o compo sempre que for validar a latencia para que haja um controle das confirmaçoes
        _RespostaConfirmaAlteracaoDatasFatDireto = 0


    End Sub


    ''' <summary>
    ''' Ao validar a latência deve-se iniciar a variável para que ao validar a data de vencimento não seja feita outra confirmação
    ''' </summary>
    Public Function RetornarDecisaoAlterarDatasReqCompraFatDireto() As ResultadoExecucao
        Try
            Dim retorno As New ResultadoExecucao

            ' Asks only while the field is still 0, so the user answers once per validation run
            ' until IniciarControleRespostaAlteracaoDatasFatDireto resets it. A later call returns
            ' a fresh ResultadoExecucao and shows no prompt.
            If (_RespostaConfirmaAlteracaoDatasFatDireto = 0) Then
                ' Yes is stored as RespondidaSim and any other answer as RespondidaNao.
                ' ValidarDatasReqCompraFatDireto acts only on RespondidaSim.
                _RespostaConfirmaAlteracaoDatasFatDireto = IIf((MsgBox("Foram identificadas requisições de compra de assistente de faturamento direto com datas de previsão de entrega e/ou vencimento anteriores à data atual, impedindo a geração dos processos." & vbCrLf & vbCrLf & "Deseja atualizar essas datas para a data atual e prosseguir com a geração dos processos?", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "Geração processo requisição de compra") = Microsoft.VisualBasic.MsgBoxResult.Yes), EnumRespConfAlteracaoDatasFatDireto.RespondidaSim, EnumRespConfAlteracaoDatasFatDireto.RespondidaNao)
                retorno.Sucesso = IIf(_RespostaConfirmaAlteracaoDatasFatDireto = EnumRespConfAlteracaoDatasFatDireto.RespondidaNao, False, True)
            End If

            Return retorno

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Checks one direct-billing requisition for a past delivery date and a past due date. If the
    ''' stored answer is RespondidaSim it moves the dates forward; otherwise it returns Sucesso
    ''' False with a message. A requisition that is not found passes with Sucesso True.
    ''' </summary>
    Public Function ValidarDatasReqCompraFatDireto(empresa As Short, obra As String, numPedRequisicao As Integer) As ResultadoExecucao

        Dim retorno As New ResultadoExecucao
        Dim dadosReqCompra As New RequisicaoCompra
        Dim dataVencimento As Date
        Dim _geraVencimento As New GerTipoVencimento
        Dim maiorData As Date
        Dim tranControl As TransactionMgr = Nothing
        Dim _bTransacionInterna As Boolean

        Try

            retorno.Sucesso = True

            dadosReqCompra = ConsultarRequisicaoPorChave(empresa, numPedRequisicao, obra)

            If (dadosReqCompra.RowCount > 0) Then

                ' Compares with the date part only, so a delivery date of today passes.
                If (dadosReqCompra.DtPrevisaoEnt_ReqComp < Date.Now.Date) Then

                    ' A stored answer of 0 (never asked) or RespondidaNao leads to the failure
                    ' branch.
                    If (_RespostaConfirmaAlteracaoDatasFatDireto = EnumRespConfAlteracaoDatasFatDireto.RespondidaSim) Then

                        'Data de entrega < data atual, deve ser atualizada. Assistente de fat. direto
                        tranControl = TransactionMgr.ThreadTransactionMgr()
                        _bTransacionInterna = True
                        ' The delivery update and the due date update below are committed
                        ' together. The flag tells the Catch block to roll back only a transaction
                        ' begun here.
                        tranControl.BeginTransaction()

                        AtualizarDataPrevEntregaRequisicaoCompra(empresa, obra, numPedRequisicao, CStr(Date.Now.Date))

                        'Buscar o vencimento atualizado
                        dataVencimento = Date.Now.Date.Add(TimeSpan.FromDays(dadosReqCompra.DiasPgtoAposEmissaoNF_ReqComp))
                        ' Due date is today plus the payment days, passed through RetornaDataUtil.
                        ' With 30 payment days and today on the 10th of a 31-day month, the start
                        ' value is the 9th of the next month.
                        dataVencimento = _geraVencimento.RetornaDataUtil(dataVencimento, 0, 0, "", 0)

                        'Adicionado condição para atualizar o vencimento da requisição de compra somente quando a dataVencimento > dadosReqCompra.DtVencimento_ReqComp
                        'pois quando a dataVencimento for menor que a dadosReqCompra.DtVencimento_ReqComp, e o método AtualizarDataVencRequisicaoCompra será executado
                        'no laço de repetição GerarProcRequisicoesFatDireto, isso vai criar um loop já que a data a ser salva no banco está incorreta e o loop está atualizado
                        'com a data incorreta (somente quando a data de previsão de entrega da requisição de compra for alterada, senão essa data não estaria em loop)  
                        maiorData = dadosReqCompra.DtVencimento_ReqComp
                        If (dataVencimento > maiorData) Then
                            AtualizarDataVencRequisicaoCompra(empresa, obra, numPedRequisicao, CStr(dataVencimento), False)
                        End If

                        tranControl.CommitTransaction()
                        _bTransacionInterna = False

                    Else

                        ' Processing goes on to the due date check, whose failure message replaces
                        ' this one if the due date is also past.
                        retorno.Sucesso = False
                        retorno.Mensagem = "A data de previsão de entrega da requisição de compra de assist. de faturamento direto não pode ser anterior à data atual."

                    End If


                End If

                ' Reads the requisition again so the due date check sees any dates just saved
                ' above.
                dadosReqCompra = ConsultarRequisicaoPorChave(empresa, numPedRequisicao, obra)

                ' The due date can still be past here when the first block did not update it, for
                ' example when the delivery date was not past.
                If (dadosReqCompra.DtVencimento_ReqComp < Date.Now.Date) Then

                    If (_RespostaConfirmaAlteracaoDatasFatDireto = EnumRespConfAlteracaoDatasFatDireto.RespondidaSim) Then

                        'Buscar o vencimento atualizado
                        dataVencimento = dadosReqCompra.DtPrevisaoEnt_ReqComp.Add(TimeSpan.FromDays(dadosReqCompra.DiasPgtoAposEmissaoNF_ReqComp))
                        ' Here the due date starts from the stored delivery date, not from today.
                        ' This update runs after the commit above, outside that transaction.
                        dataVencimento = _geraVencimento.RetornaDataUtil(dataVencimento, 0, 0, "", 0)

                        AtualizarDataVencRequisicaoCompra(empresa, obra, numPedRequisicao, CStr(dataVencimento), False)

                    Else
                        retorno.Sucesso = False
                        retorno.Mensagem = "A data de vencimento da requisição de compra de assist. de faturamento direto não pode ser anterior à data atual."
                    End If
                End If

            End If

            Return retorno

        Catch ex As Exception
            ' The rollback runs only while the transaction opened above is still pending; any
            ' other error is rethrown unchanged.
            If _bTransacionInterna Then
                tranControl.RollbackTransaction()
            End If
            Throw
        End Try

    End Function
    ''' <summary>
    ''' Checks whether the requisition total, recomputed for a changed item quantity, stays within
    ''' the user's approval limit. The limit message is passed back through strMensagem.
    ''' </summary>
    Public Function ValidaAlcadaQtdePrecoRequisicao(empresa As Short, obra As String, numReqComp As Integer, qtdePrecoItem As Double,
                                                    qtdePrecoItemAtual As Double, preco As Double, ByRef strMensagem As String, usuario As String) As Boolean
        Dim negAlcada As New GerAlcada
        Dim resultado As New ResultadoExecucao
        Dim negReq As New GerRequisicaoCompra

        Try
            Dim totalRequisicao As Double
            Dim valorPrecoItem As Double = 0
            Dim diferencaPrecoItem As Double = 0
            strMensagem = ""

            ' Starts from the total stored for the requisition, which does not yet reflect the new
            ' quantity.
            totalRequisicao = ConsultarTotalRequisicao(empresa, obra, CStr(numReqComp), "")
            Dim _requisicao As New Talledex.UAU.Repositorio.RequisicaoCompraInfo
            _requisicao.Empresa_ReqComp = empresa
            _requisicao.Obra_ReqComp = obra
            _requisicao.Num_ReqComp = numReqComp

            ' Both branches add (qtdePrecoItemAtual − qtdePrecoItem) × preco. With 10 → 12 at
            ' price 5 the total grows by 10, and with 10 → 8 it shrinks by 10. Equal quantities
            ' leave the total unchanged.
            If (qtdePrecoItemAtual > qtdePrecoItem) Then
                valorPrecoItem = qtdePrecoItem * preco
                diferencaPrecoItem = qtdePrecoItemAtual * preco
                diferencaPrecoItem = diferencaPrecoItem - valorPrecoItem
                totalRequisicao = totalRequisicao + diferencaPrecoItem

            ElseIf (qtdePrecoItemAtual < qtdePrecoItem) Then

                valorPrecoItem = qtdePrecoItem * preco
                diferencaPrecoItem = qtdePrecoItemAtual * preco
                diferencaPrecoItem = valorPrecoItem - diferencaPrecoItem
                totalRequisicao = totalRequisicao - diferencaPrecoItem

            End If

            ' Only the empresa, obra and requisition number keys are filled in the info object
            ' sent to the approval-limit check.
            resultado = negAlcada.ValidaAlcadaParaRequisicoes(_requisicao, totalRequisicao, usuario, GerAlcada.EnumTipoAlcada.RequisicaoDeCompra)

            If (Not resultado.Sucesso) Then
                strMensagem = resultado.Mensagem
                Return False
            End If

            Return True

        Catch ex As Exception
            Throw
        End Try
    End Function

    Public Function CalcularDataParaEntrega(diasEntrega As Integer) As Date

        Try
            ' A negative diasEntrega gives a date before today.
            Return DateAdd(DateInterval.Day, diasEntrega, Date.Today)
        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>Rule of the payment days of a direct-billing requisition (tipoRegraPgto).</summary>
    Public Enum EnumRegraPagtoFatDireto As Byte
        ''' <summary>
        ''' Any value other than 0 selects the other branch of CalcularDataPagamentoRequisicao.
        ''' </summary>
        Antecipado = 0
    End Enum

    ''' <summary>
    ''' With rule 0 it adds diasPgto days to the delivery date, and with any other rule it subtracts
    ''' them. Either result is passed through RetornaDataUtil. For example, delivery on the 20th
    ''' with 5 days gives the 25th for rule 0 and the 15th otherwise.
    ''' </summary>
    Public Function CalcularDataPagamentoRequisicao(diasPgto As Integer, dataEntrega As Date, tipoRegraPgto As Byte) As Date

        Try

            Dim _geraVencimento As New GerTipoVencimento
            Dim dataPagamento As Date

            If (tipoRegraPgto = EnumRegraPagtoFatDireto.Antecipado) Then
                dataPagamento = dataEntrega.AddDays(diasPgto)
            Else
                dataPagamento = dataEntrega.AddDays(diasPgto * -1)
            End If

            dataPagamento = _geraVencimento.RetornaDataUtil(dataPagamento, 0, 0, "", 0)

            Return dataPagamento

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Returns the latest delivery date of the non-deleted material items of the given orders. If
    ''' none is loaded, it returns the latest start date of the service items. Failing both, it
    ''' returns today.
    ''' </summary>
    Public Function ConsultarMaiorDataEntregaItensRequisicao(codigoEmpresa As Integer, codigoObra As String, numPedidosReq As String) As Date

        Try

            Dim _itemCotTemp As New ItensCot_temp
            Dim _itemCotServTemp As New ItensCotServ_temp

            ' Com campos definidos manualmente
            With _itemCotTemp
                ' Seleciona uma agregação de campos
                .Aggregate.DtEntrega_temp.Function = AggregateParameter.Func.Max
                'condições
                .Where.Empresa_temp.Value = codigoEmpresa
                .Where.Obra_temp.Value = codigoObra
                ' Rows flagged as deleted are left out of both maximums.
                .Where.Excluido_temp.Value = 0

                ' The order list is passed as one value to an IN condition, so its format must
                ' suit that operand in the data layer.
                .Query.AddWhereParemeter(Conj.And, "NumPedido_temp", System.Data.SqlDbType.VarChar, Operand.In, numPedidosReq)

                .Query.Load("AND")
            End With

            ' The service items are read only when the material query loads no row.
            If (_itemCotTemp.RowCount > 0) Then
                Return _itemCotTemp.DtEntrega_temp
            Else
                With _itemCotServTemp
                    ' Seleciona uma agregação de campos
                    .Aggregate.DtInicio_ServTemp.Function = AggregateParameter.Func.Max
                    'condições
                    .Where.Empresa_ServTemp.Value = codigoEmpresa
                    .Where.Obra_ServTemp.Value = codigoObra
                    .Where.Excluido_Servtemp.Value = 0

                    .Query.AddWhereParemeter(Conj.And, "NumPedido_ServTemp", System.Data.SqlDbType.VarChar, Operand.In, numPedidosReq)

                    .Query.Load("AND")
                End With

                If (_itemCotServTemp.RowCount <> 0) Then
                    Return _itemCotServTemp.DtInicio_ServTemp
                End If

            End If

            ' Today is the fallback when neither table returns a row.
            Return Date.Today

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Maps the assistant permission kind to a program code and checks the user's access level for
    ''' it in the company and construction site. The result's Sucesso comes from TemPermissao, and a
    ''' ready-made denial message is always attached for the caller to show.
    ''' </summary>
    Public Function TestarPermissaoSemAcessoRequisicao(enumPermissao As EnumPermAssistReq, strLogin As String, empresa As Integer, obra As String) As ResultadoExecucao
        Dim _GenPerm As New GerPermissoes
        Dim _possuiPermissao As Seguranca.ValidadePermissao
        Dim resultado As New ResultadoExecucao
        Dim sqlMensagem As New System.Text.StringBuilder
        Dim permissao As String = ""
        Dim descPermissao As String = ""

        Try

            ' An enum value not listed leaves permissao empty, and the module lookup below runs
            ' with an empty code.
            Select Case enumPermissao
                Case EnumPermAssistReq.insumosPlanejados
                    permissao = "GEASSISTREQINSPLAN"
                    descPermissao = "insumos planejados."
                Case EnumPermAssistReq.insumosGerais
                    permissao = "GEASSISTREQINSGERAL"
                    descPermissao = "insumos gerais vinculados a insumos de planejamento."
                Case EnumPermAssistReq.insumosAcordo
                    permissao = "GEASSISTREQACORDO"
                    descPermissao = "insumos de acordos corporativos."
            End Select

            ' When the program has no module, the check is skipped and a new ResultadoExecucao is
            ' returned without a message.
            If String.IsNullOrEmpty(_GenPerm.ConsultarModuloDoPrograma(permissao)) Then
                Return resultado
            End If

            ' The message is built before the result is known, so it is attached even when the
            ' user has permission.
            _possuiPermissao = _GenPerm.UsuarioPossuiPermissao(strLogin, empresa, obra, permissao, EnumPermissaoUAU.SemAcesso)

            sqlMensagem.AppendLine(String.Format("Usuário(a): {0}", strLogin))
            sqlMensagem.AppendLine(String.Format("Você não tem permissão para requisitar {0}", descPermissao))
            sqlMensagem.AppendLine(" ")
            sqlMensagem.AppendLine(String.Format("Entre em contato com o administrador do sistema e solicite sua permissão para o programa: {0}", permissao))
            sqlMensagem.AppendLine(String.Format("na Empresa|Obra: {0}|{1}", empresa, obra))

            resultado.Sucesso = _possuiPermissao.TemPermissao
            resultado.Mensagem = sqlMensagem.ToString

            Return resultado

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Loads the requisitions whose main order number is in the list. The list is first normalized
    ''' by MontarListaNumericaPedidos, which throws ArgumentException on any non-numeric item.
    ''' </summary>
    Public Function ConsultarRequisicoesPorPedidos(empresa As Short, obra As String, pedidos As String) As Talledex.UAU.Repositorio.RequisicaoCompra
        Dim req As New Talledex.UAU.Repositorio.RequisicaoCompra

        Try
            ' obra has its single quotes doubled to stay inside the literal. empresa is a Short
            ' and is formatted as a number.
            req.loadDefaultView(String.Format("SELECT * 
                                    FROM RequisicaoCompra
                                   WHERE Empresa_ReqComp = {0}
                                     AND Obra_ReqComp = '{1}'
                                     AND NumPed_ReqComp IN({2})", empresa, Replace(obra, "'", "''"), MontarListaNumericaPedidos(pedidos)))

            Return req
        Catch ex As Exception
            Throw
        End Try
    End Function
    ''' <summary>
    ''' Same as ConsultarRequisicoesPorPedidos, but it matches the freight order number
    ''' NumPedFrete_ReqComp.
    ''' </summary>
    Public Function ConsultarRequisicoesPorPedidosFrete(empresa As Short, obra As String, pedidos As String) As Talledex.UAU.Repositorio.RequisicaoCompra
        Dim req As New Talledex.UAU.Repositorio.RequisicaoCompra

        Try
            req.loadDefaultView(String.Format("SELECT * 
                                    FROM RequisicaoCompra
                                   WHERE Empresa_ReqComp = {0}
                                     AND Obra_ReqComp = '{1}'
                                     AND NumPedFrete_ReqComp IN({2})", empresa, Replace(obra, "'", "''"), MontarListaNumericaPedidos(pedidos)))

            Return req
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Reads the billing and delivery address settings of the construction site, turns each into an
    ''' address text and returns all four values as a one-row recordset.
    ''' </summary>
    Public Function ConsultarEnderecoEntregaPagamento(codigoEmpresa As Short, codigoObra As String) As Recordset
        Dim _GerObras As New Comp.GerObras
        Dim _geraconfig As New Comp.GerConfiguracoesUAU
        Dim _sqlEntity As New Talledex.UAU.DAL.SqlClientEntity
        Dim configEnderecoCobObra As String
        Dim configIntenderecoCobObra As Byte
        Dim configEnderecoEntObra As String
        Dim configIntEnderecoEntObra As Byte

        Try

            configEnderecoCobObra = _geraconfig.ConsultarConfigGerais("EndCobranca", String.Format("ENOBRA{0}", codigoObra), "0")
            ' Maps the setting to a byte: empty becomes 5, values above 1 are raised by one, and 0
            ' or 1 stay as they are. For example, "2" becomes 3 and "1" stays 1. A non-numeric
            ' setting makes CDec throw, and a result above 255 makes ToByte overflow.
            configIntenderecoCobObra = Convert.ToByte(If(configEnderecoCobObra = "", 5D, If(CDec(configEnderecoCobObra) > 1, CDec(configEnderecoCobObra) + 1, CDec(configEnderecoCobObra))))

            configEnderecoEntObra = _geraconfig.ConsultarConfigGerais("EndEntrega", String.Format("ENOBRA{0}", codigoObra), "0")
            configIntEnderecoEntObra = Convert.ToByte(If(configEnderecoEntObra = "", 5D, If(CDec(configEnderecoEntObra) > 1, CDec(configEnderecoEntObra) + 1, CDec(configEnderecoEntObra))))

            ' The fourth argument is 1 for the billing address and 0 for the delivery address.
            configEnderecoCobObra = _GerObras.BuscaDadosObrEmp(configIntenderecoCobObra, codigoEmpresa, codigoObra, 1, "", "", True)
            configEnderecoEntObra = _GerObras.BuscaDadosObrEmp(configIntEnderecoEntObra, codigoEmpresa, codigoObra, 0, "", "", True)

            ' A SELECT without FROM returns the four values as strings in a single row. The
            ' address texts have their quotes doubled.
            Return _sqlEntity.LoadSqlRecordset(String.Concat(String.Format("SELECT '{0}' As enderecoPagamento,", Replace(configEnderecoCobObra, "'", "''")),
                                                             String.Format("       '{0}' As configuracaoPagamento,", configIntenderecoCobObra),
                                                             String.Format("       '{0}' As enderecoEntrega,", Replace(configEnderecoEntObra, "'", "''")),
                                                             String.Format("       '{0}' As configuracaoEntrega", configIntEnderecoEntObra)))

        Catch ex As Exception
            Throw
        End Try
    End Function

#End Region

#Region "Métodos Privados GerRequisicaoCompra"

    ''' <summary>
    ''' Turns a comma-separated list of order numbers into plain invariant-culture digits for an SQL
    ''' IN list. For example, "'12', 7" becomes "12,7".
    ''' </summary>
    Private Shared Function MontarListaNumericaPedidos(pedidos As String) As String
        Dim numeros As New List(Of String)
        ' Null is treated as an empty string. Split then yields one empty item, which fails
        ' parsing, so null or empty input throws.
        For Each item As String In If(pedidos, "").Split(","c)
            Dim numero As Long
            ' Spaces and surrounding single quotes are removed before parsing. Any item that is
            ' not a whole number within Long range rejects the whole list.
            If Not Long.TryParse(item.Trim().Trim("'"c), Globalization.NumberStyles.Integer, Globalization.CultureInfo.InvariantCulture, numero) Then
                Throw New ArgumentException("Lista de pedidos inválida.", NameOf(pedidos))
            End If
            numeros.Add(numero.ToString(Globalization.CultureInfo.InvariantCulture))
        Next
        Return String.Join(",", numeros)
    End Function

    ''' <summary>
    ''' Checks whether the requisition already held in _DadosRequisicaoCompra may be rejected. Each
    ''' failure message starts with the company, construction site and requisition number. When no
    ''' row is loaded it returns success.
    ''' </summary>
    Private Function ValidarReprovacaoRequisicaoCompra() As ResultadoExecucao

        Dim retorno As New ResultadoExecucao
        Dim msgErro As String

        Try

            retorno.Sucesso = True

            If (_DadosRequisicaoCompra.RowCount > 0) Then

                msgErro = String.Format("Empresa: {0} - {1} | Obra: {2} | Requisição: {3} | ", _DadosRequisicaoCompra.Empresa_ReqComp,
                                        _DadosRequisicaoCompra.GetColumn("DescricaoEmpresa"),
                                        _DadosRequisicaoCompra.Obra_ReqComp,
                                        _DadosRequisicaoCompra.Num_ReqComp)

                ' The checks run in order, and the first one that fails returns, so only one
                ' reason is reported.
                If (_DadosRequisicaoCompra.GetColumn("Estagio_ReqComp") = GerRequisicaoCompra.EnumEstagioRequisicaoCompra.Reprovada) Then
                    msgErro = msgErro & "Motivo: A requisição de compra já foi reprovada anteriormente."

                    retorno.Mensagem = msgErro
                    retorno.Sucesso = False
                    Return retorno

                ElseIf (_DadosRequisicaoCompra.GetColumn("Estagio_ReqComp") = GerRequisicaoCompra.EnumEstagioRequisicaoCompra.Cancelada _
                       Or _DadosRequisicaoCompra.GetColumn("Estagio_ReqComp") = GerRequisicaoCompra.EnumEstagioRequisicaoCompra.Fechada) Then

                    ' Stage value 2 is labelled Cancelada, and any other value reaching here is
                    ' labelled Fechada.
                    msgErro = msgErro & String.Format("Motivo: Requisição de compra no estágio {0}, não pode ser reprovada.",
                                                      If(_DadosRequisicaoCompra.GetColumn("Estagio_ReqComp") = 2, "2 — Cancelada", "1 - Fechada"))

                    retorno.Mensagem = msgErro
                    retorno.Sucesso = False
                    Return retorno

                ElseIf (Not String.IsNullOrEmpty(_DadosRequisicaoCompra.GetColumn("ProcessosReq"))) Then
                    ' Any non-empty ProcessosReq column counts as already having processes.
                    msgErro = msgErro & "Motivo: A requisição de compra não pode ser reprovada, pois já possui um ou mais processos gerados."

                    retorno.Mensagem = msgErro
                    retorno.Sucesso = False
                    Return retorno
                End If

                ' All checks passed, so the prefix built above is cleared from the result before
                ' it is returned.
                retorno.LimparMensagem()

            End If

            Return retorno

        Catch ex As Exception
            Throw
        End Try

    End Function

#End Region

End Class
