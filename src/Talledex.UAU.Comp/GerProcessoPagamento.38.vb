' Queries process data by company, site and purchase orders, and queries the fiscal service codes
' of a process's items. It also marks a process's installments as quantity-validated and records
' who did it and when. The remaining functions copy their parameters into info objects without
' touching the database. Every query here is built as SQL text, so each string value has its
' apostrophes doubled before it is placed inside quotes. Every Catch block rethrows with a bare
' Throw, which keeps the original exception and stack trace for the caller.
Option Strict Off
Option Explicit On
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.DAL
Imports System.Runtime.InteropServices
Imports Talledex.UAU.Comp.Seguranca
Imports System.Text


Partial Public Class GerProcessoPagamento
    ''' <summary>
    ''' Returns the process, quotation and order numbers from vwDadosProc for one company and site,
    ''' limited to the orders given as a comma-separated string.
    ''' </summary>
    Public Function ConsultarProcessosPorOrdensCompra(ByVal empresa As Integer, ByVal obra As String, ByVal ordensCompra As String) As UAUADODB.Recordset
        Try
            Dim dados As New Dados_Proc()
            Dim obraSegura As String = Replace(obra, "'", "''")
            ' Keeps only the items that IsNumeric accepts and writes each one back through CLng,
            ' so only plain integers reach the IN list. For example, "12, 7,x" splits into "12", "
            ' 7" and "x", and the result is "12,7". A numeric item too large for Long makes CLng
            ' throw, and the Catch rethrows that exception.
            Dim ordensSeguras As String = String.Join(",", Split(ordensCompra, ",").Where(Function(o) IsNumeric(o)).Select(Function(o) CLng(o).ToString()))
            ' With no numeric order the IN list holds only NULL, which matches no row.
            If String.IsNullOrEmpty(ordensSeguras) Then ordensSeguras = "NULL"
            ' The company is an Integer, so it goes into the SQL unquoted. The site is the escaped
            ' string, so it goes inside quotes.
            dados.loadDefaultView(String.Format(" SELECT Empresa_dproc, Obra_dproc, NumProc_dproc, NumCot_dproc, NumOc_dproc
       	                                   FROM vwDadosProc
       	                                  WHERE Empresa_dproc = {0}
       	                                    AND Obra_dproc = '{1}'
       	                                    AND NumOc_dproc IN ({2})", empresa, obraSegura, ordensSeguras))
            ' The recordset holds the rows that loadDefaultView loaded, and it is empty when
            ' nothing matches.
            Return dados.DefaultView
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Lists the distinct fiscal service codes (NumCsf_comp) of one process's items. Each code
    ''' comes from the composition whose Cod_comp matches the item's CodInsProc_Item.
    ''' </summary>
    Public Function ConsultarCodigoServicoFiscalPorProcessoServico(ByVal codigoEmpresa As Integer, ByVal codigoObra As String, ByVal numeroProcesso As Integer) As Itens_Proc
        Try
            Dim dado As New Itens_Proc

            dado.Query.AddResultColumn("Empresa_item")
            dado.Query.AddResultColumn("ObraProc_Item")
            dado.Query.AddResultColumn("NumProc_Item")
            dado.Query.AddResultColumn("NumCsf_comp")


            ' Because this is an inner join, an item whose input code has no row in Composicoes
            ' adds no code to the result.
            dado.Joins.Add("Composicoes", JoinParameter.enumJoinType.InnerJoin)
            dado.Joins("Composicoes").CodInsProc_Item.JoinColumn = "Cod_comp"

            ' Load("AND") later combines these three filters, so a row must match the company, the
            ' site and the process number.
            dado.Where.Empresa_item.Value = codigoEmpresa
            dado.Where.ObraProc_Item.Value = codigoObra
            dado.Where.NumProc_Item.Value = numeroProcesso

            ' The grouping covers every result column, so it works like DISTINCT. For example,
            ' four items whose compositions carry codes 5, 5, 5 and 8 return two rows, one for 5
            ' and one for 8.
            dado.Query.AddGroupBy("Empresa_item")
            dado.Query.AddGroupBy("ObraProc_Item")
            dado.Query.AddGroupBy("NumProc_Item")

            dado.Query.AddGroupBy("NumCsf_comp")


            ' Runs the built query. The returned object is then positioned on the rows it loaded.
            dado.Query.Load("AND")

            Return dado
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Preenche X no campo Q(Qtde. Validada), caso o parâmetro comercial "WProcessoQAutomatico"
    ''' esteja como Sim, TipoProc diferente de Pedido e Cotação
    ''' e o usuário tenha permissão para incluir nota no movimento de ofertas do débito.
    ''' </summary>
    ''' <param name="empresa"></param>
    ''' <param name="obra"></param>
    ''' <param name="processos">Lista de números de processo separados por vírgula</param>
    ''' <param name="usuario"></param>
    ''' <returns> 
    ''' False =Nao Foram atualizadas parcelas com o X no campo Q(Qtde. Validada).
    ''' True = Foram atualizadas parcelas no processo com o X no campo Q(Qtde. Validada).
    ''' </returns>
    Public Function PreencherQAutomaticoNoProcesso(ByVal empresa As Short, ByVal obra As String, ByVal processos As String, ByVal usuario As String) As Boolean
        ' This variable is declared outside the Try so that the Finally block can release it.
        Dim parcProc As Parc_ProcInfo
        Try
            Dim dados As New Dados_Proc
            Dim gerConfig As New GerConfiguracoesUAU
            Dim notasProcesso As New Notfisc_Proc
            Dim validadePermissao As New Seguranca.ValidadePermissao
            Dim clsPermissoes As New GerPermissoes
            Dim listaProcessos As New List(Of String)


            'Valida se o usuário possui permissão de atualizar processos
            If Not clsPermissoes.UsuarioPossuiPermissao(usuario, empresa, obra, ProgramasPermUAU.FIQ, EnumPermissaoUAU.Inclusao).TemPermissao Then
                ' The user needs insert permission on program FIQ for this company and site.
                ' Without it the function returns False before it runs any query.
                Return False
            End If

            'Verifica o parâmetro comercial
            If Not gerConfig.ConsultarConfigGerais("ConfGeral", "WProcessoQAutomatico", "Não").Equals("Sim") Then
                ' A missing setting counts as "Não". Equals makes an exact, case-sensitive
                ' comparison, so only "Sim" turns the feature on.
                Return False
            End If

            'Adiciona os processos na lista para poder realizar o loop
            listaProcessos.AddRange(Split(processos.ToString, ","))

            'Para cada processo enviado
            For Each processo As Integer In listaProcessos
                'Valida o processo
                dados = Me.ConsultarDadosProcPorChave(empresa, obra, processo)

                ' The For Each converts each list item to Integer, so a non-numeric entry throws
                ' before it gets here. An unknown process ends the whole call with False, even
                ' when installments of earlier processes were already marked, and those changes
                ' remain.
                If dados.RowCount = 0 Then
                    Return False
                End If

                'Valida se o tipo de processo é diferente de pedido e cotação
                If Not {TipoProcesso.PedidoCompra, _
                          TipoProcesso.Cotacao, _
                          TipoProcesso.PedidoTransferencia, _
                          TipoProcesso.Transferencia}.Contains(dados.TipoDoc_Proc) Then

                    'Busca as parcelas do processo
                    notasProcesso = Me.ConsultarNotFiscProc(empresa, obra, processo)
                    'Se o processo possui parcelas
                    If notasProcesso.RowCount > 0 Then
                        'Percorre as parcelas
                        While Not notasProcesso.DefaultView.EOF
                            ' For each row of fiscal notes, the installment is read again by its
                            ' four-part key. GetInfoData turns it into the info object that
                            ' AlterarParcProc expects.
                            parcProc = New Parc_ProcInfo

                            'Busca a parcela do processo
                            parcProc = Me.ConsultarParcProcPorChave(notasProcesso.Empresa_proc, _
                                                                    notasProcesso.Obra_Proc, _
                                                                    notasProcesso.Num_Proc, _
                                                                    notasProcesso.NumParc_Proc) _
                                                                     .GetInfoData()

                            'Verifica se a parcela ja possui o Q(Qtd. validade)
                            If parcProc.Conf_Proc.Contains(TipoConfirmacaoParcelaProcesso.ValidarQtdade) = False Then
                                'Concatena o Q ao campo conf da parcela
                                parcProc.Conf_Proc += TipoConfirmacaoParcelaProcesso.ValidarQtdade

                                'Altera a parcela
                                Me.AlterarParcProc(parcProc)

                                'Atualiza os dados de confirmação da quantidade da parcela
                                Me.AtualizarDadosConfirmacaoQParcelaProc(parcProc.Empresa_proc, _
                                                                         parcProc.Obra_Proc, parcProc.Num_Proc, _
                                                                         parcProc.NumParc_Proc, usuario)

                                'Seta o retorno como true
                                PreencherQAutomaticoNoProcesso = True
                            End If

                            ' The cursor moves forward whether or not the installment changed.
                            ' Without this call the While loop would never reach EOF.
                            notasProcesso.DefaultView.MoveNext()
                        End While
                    End If
                End If
            Next

            ' The function name holds the result. It starts as False and becomes True once any
            ' installment in any listed process gets the mark. If every installment already had
            ' the mark, the result stays False.
            Return PreencherQAutomaticoNoProcesso
        Catch ex As Exception
            Throw
        Finally
            ' The Finally block runs on both the normal path and the error path.
            parcProc = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Writes the confirming user and the current time into the quantity-confirmation columns of
    ''' exactly one installment. The four key parts restrict the UPDATE to that installment.
    ''' </summary>
    Private Sub AtualizarDadosConfirmacaoQParcelaProc(ByVal empresa As Short, ByVal obra As String, _
                                                      ByVal processo As Integer, ByVal parcela As Integer, _
                                                      ByVal usuario As String)
        Dim dados As New Parc_Proc
        Dim sql As New StringBuilder

        Try
            ' The user name is upper-cased, and its apostrophes are doubled, so a'b becomes
            ' 'A''B'. The time uses a month-first pattern. In .NET formatting the "/" in that
            ' pattern is replaced by the current culture's date separator.
            sql.Append(String.Format("UPDATE Parc_Proc SET UsrConfQdade_Proc = '{0}', " & _
                             "DataConfQdade_Proc = '{1}'", _
                             Replace(usuario.ToUpper, "'", "''"), _
                             Format(Now, "MM/dd/yyyy HH:mm:ss")))

            ' The company, process and installment values are numeric and are appended unquoted.
            ' The site is the only key part that is quoted and escaped.
            sql.Append(" WHERE Empresa_proc = " & empresa)
            sql.Append(" AND Obra_Proc  = '" & Replace(obra, "'", "''") & "'")
            sql.Append(" AND Num_Proc = " & processo)
            sql.Append(" AND NumParc_Proc = " & parcela)

            ' The Parc_Proc object only serves to run this SQL text. Its own fields take no part
            ' in the update.
            dados.ExecuteSql(sql.ToString)
        Catch ex As Exception
            Throw
        Finally
            ' Both objects are cleared on both the normal path and the error path.
            dados = Nothing
            sql = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' Copies the process header values into a Dados_ProcInfo. Empty strings, a supplier of zero
    ''' and a process type of zero are skipped, so those properties keep the info object's own
    ''' defaults. The numeric fields for quotation, measurement, contract, order and NumEnt are
    ''' always copied, zero included.
    ''' </summary>
    Public Function MontarDadosProc(ByVal empresa As Short, ByVal numProcesso As Integer, _
                                    ByVal obra As String, ByVal usuario As String, _
                                    ByVal codFornecedor As Integer, _
                                    ByVal dataProcesso As Date, ByVal numCotacao As Integer, _
                                    ByVal tipoProcesso As Byte, ByVal internoExterno As String, _
                                    ByVal obraFiscal As String, ByVal contato As String, _
                                    ByVal medicao As Integer, ByVal contrato As Integer, _
                                    ByVal ordemCompra As Integer, ByVal numEnt As Integer) As Dados_ProcInfo

        Dim dados As New Dados_ProcInfo

        Try
            With dados
                .Empresa_proc = empresa
                .Num_Proc = numProcesso
                .Obra_Proc = obra

                If Not String.IsNullOrEmpty(usuario) Then .User_Proc = usuario
                If codFornecedor > 0 Then .CodForn_Proc = codFornecedor
                ' The date is stored as text in the current culture's short date format.
                If Not String.IsNullOrEmpty(dataProcesso) Then .Data_Proc = dataProcesso.ToShortDateString()
                .NumCot_Proc = numCotacao
                If tipoProcesso > 0 Then .TipoDoc_Proc = tipoProcesso
                If Not String.IsNullOrEmpty(internoExterno) Then .IntExt_Proc = internoExterno
                If Not String.IsNullOrEmpty(obraFiscal) Then .ObrFiscal_Proc = obraFiscal
                If Not String.IsNullOrEmpty(contato) Then .Contato_Proc = contato
                .CodMed_Proc = medicao
                .Contrato_Proc = contrato
                .OrdemCompra_Proc = ordemCompra
                .NumEnt_Proc = numEnt

            End With

            Return dados
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Builds a DadosProcParamInfo for one process. This is the only builder here that reads
    ''' configuration: each call queries the decimal-place settings. Those settings supply the
    ''' quantity and price precision, and the parameters do not.
    ''' </summary>
    Public Function MontarDadosProcParam(ByVal empresa As Short, ByVal obra As String, _
                                         ByVal numProcesso As Integer, ByVal reterImposto As Boolean, _
                                         ByVal tipoImposto As Byte, ByVal aliquota As Double, _
                                         ByVal dataBaseImposto As String, ByVal adiantamento As Boolean, _
                                         ByVal medicaoZero As Boolean, ByVal porcJuros As Double, _
                                         ByVal porcMulta As Double, ByVal tipoJuros As Byte, _
                                         ByVal qtdeParcelas As Integer, ByVal retroagir As Integer, _
                                         ByVal codigoServicoFiscal As Integer, ByVal numCidade As Integer, _
                                         ByVal chaveNfe As String, ByVal statusNfe As Short, _
                                         ByVal empresaProcPaiReembolso As Short, ByVal obraProcPaiReembolso As String, _
                                         ByVal numProcPaiReembolso As Integer, ByVal codigoNovoBeneficiario As Integer, _
                                         ByVal apropriacaoDtPgto As Boolean, ByVal CodigoImposto As Integer) As DadosProcParamInfo

        Dim dados As New DadosProcParamInfo
        Dim cDecimal As New CasaDecimal
        Dim gerConf As New GerConfiguracoesUAU
        Try

            'Busca a configuração de casas decimais
            cDecimal = gerConf.ObterConfiguracaoDeCasasDecimais()

            With dados
                .Empresa_ProcPar = empresa
                .Obra_ProcPar = obra
                .NumProc_ProcPar = numProcesso
                .CasaDecQtde_ProcPar = cDecimal.Qtde
                .CasaDecPreco_ProcPar = cDecimal.Preco
                .ReterImposto_ProcPar = reterImposto
                .TipoImposto_ProcPar = tipoImposto
                .Aliquota_ProcPar = aliquota
                If Not String.IsNullOrEmpty(dataBaseImposto) Then .DataBaseImposto_ProcPar = dataBaseImposto
                .Adiantamento_ProcPar = adiantamento
                .MedicaoZero_ProcPar = medicaoZero
                .PorcJuro_ProcPar = porcJuros
                .PorcMulta_ProcPar = porcMulta
                .TipoJuro_ProcPar = tipoJuros
                .QtdeParcelas_ProcPar = qtdeParcelas
                .Retroagir_ProcPar = retroagir
                ' A zero or negative value for fiscal service, city, NFe status, reimbursement
                ' parent or tax code leaves that property unset. An empty NFe key or parent site
                ' string is also skipped. The boolean and rate fields are always copied.
                If codigoServicoFiscal > 0 Then .NumCsf_ProcPar = codigoServicoFiscal
                If numCidade > 0 Then .NumCidPracaPgto_ProcPar = numCidade
                If Not String.IsNullOrEmpty(chaveNfe) Then .ChaveNFe_ProcPar = chaveNfe
                If statusNfe > 0 Then .StatusNFe_ProcPar = statusNfe
                If empresaProcPaiReembolso > 0 Then .EmpresaProcPaiReemb_ProcPar = empresaProcPaiReembolso
                If Not String.IsNullOrEmpty(obraProcPaiReembolso) Then .ObraProcPaiReemb_ProcPar = obraProcPaiReembolso
                If numProcPaiReembolso > 0 Then .NumProcPaiReemb_ProcPar = numProcPaiReembolso
                .ApropDataPgto_procpar = apropriacaoDtPgto
                If CodigoImposto > 0 Then .NumCimp_procpar = CodigoImposto
            End With

            Return dados
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Copies all of the installment's values into a Parc_ProcInfo, and the object is not saved
    ''' here. Only the payment type, financial category and the two posting histories are skipped
    ''' when empty. Every other string is copied as given, Nothing included.
    ''' </summary>
    Public Function MontarParcProc(ByVal empresa As Short, ByVal obra As String, _
                                   ByVal numProc As Integer, ByVal NumParc As Integer, _
                                   ByVal dtVenc As Date, ByVal dtPagamento As Date, _
                                   ByVal valorParcela As Double, ByVal provisionado As Byte, _
                                   ByVal vlrDocFiscal As Double, ByVal statusParcela As Byte, _
                                   ByVal banco As Short, ByVal conta As String, _
                                   ByVal tipoPagamento As String, ByVal prioParcela As Byte, _
                                   ByVal usuarioConfData As String, ByVal usuarioConfValor As String, _
                                   ByVal usuarioConfQtde As String, ByVal usuarioConfEmissao As String, _
                                   ByVal confirmacao As String, ByVal confirmacaoEmissao As Byte, _
                                   ByVal tipoCheque As String, ByVal chequeNominal As String, _
                                   ByVal acrescimoParc As Double, ByVal descontoParcela As Double, _
                                   ByVal docEntrega As Byte, ByVal docFiscal As String, _
                                   ByVal obsPagamento As String, ByVal obsEntrega As String, _
                                   ByVal obraFiscal As String, ByVal endEntrega As String, _
                                   ByVal endPagamento As String, ByVal categMovFin As String, _
                                   ByVal convenioConta As String, ByVal historicoLancPagar As String, _
                                   ByVal historicoLancPago As String, ByVal enviadoComoRiscoSacado As Boolean, _
                                   ByVal dataDocFiscal As Date) As Parc_ProcInfo

        Dim dados As New Parc_ProcInfo

        Try

            With dados
                .Empresa_proc = empresa
                .Obra_Proc = obra
                .Num_Proc = numProc
                .NumParc_Proc = NumParc
                ' Both dates are always written as culture-dependent short date text, so a default
                ' Date is written as well.
                .DtVencParc_Proc = dtVenc.ToString("d")
                .DtPagParc_Proc = dtPagamento.ToString("d")
                .ValorParc_Proc = valorParcela
                .ProvParc_Proc = provisionado
                .VlDocFisc_Proc = vlrDocFiscal
                .StatusParc_proc = statusParcela
                .BanContParc_proc = banco
                .Conta_Proc = conta
                .PrioParc_Proc = prioParcela
                .UsrConfDt_Proc = usuarioConfData
                .UsrConfVl_Proc = usuarioConfValor
                .UsrConfQdade_Proc = usuarioConfQtde
                .UsrConfEmiss_Proc = usuarioConfEmissao
                .Conf_Proc = confirmacao
                .ConfEmissao_Proc = confirmacaoEmissao
                .TipoChq_Proc = tipoCheque
                .ChqNome_Proc = chequeNominal
                .AcrescParc_Proc = acrescimoParc
                .DescParc_Proc = descontoParcela
                .DocEntreg_Proc = docEntrega
                .DocFiscal_Proc = docFiscal
                .ObsPag_Proc = obsPagamento
                .ObsEntreg_Proc = obsEntrega
                .ObraFisc_Proc = obraFiscal
                .EndEntr_Proc = endEntrega
                .EndPag_Proc = endPagamento
                If Not String.IsNullOrEmpty(tipoPagamento) Then .TipopagParc_proc = tipoPagamento
                If Not String.IsNullOrEmpty(categMovFin) Then .CategMovFin_Proc = categMovFin
                .ConvenioConta_Proc = convenioConta
                If Not String.IsNullOrEmpty(historicoLancPagar) Then .HistLanc_Proc = historicoLancPagar
                If Not String.IsNullOrEmpty(historicoLancPago) Then .HistLancPago_Proc = historicoLancPago

                ' Comparing a Date with Nothing compares it with the default Date value. Passing
                ' that default leaves DtDocFisc_Proc unset, unlike the due and payment dates
                ' above.
                If dataDocFiscal <> Nothing Then
                    .DtDocFisc_Proc = dataDocFiscal
                End If

                .EnviadoComoRiscoSacado_proc = enviadoComoRiscoSacado
            End With

            Return dados
        Catch ex As Exception
            Throw
        End Try
    End Function

    Public Function MontarItensProc(ByVal empresa As Short, ByVal obra As String, _
                                    ByVal numProcesso As Integer, ByVal codInsProc As String, _
                                    ByVal numCotProc As Integer, ByVal qtde As Double, _
                                    ByVal valorUnitario As Double, ByVal cap As String, _
                                    ByVal unidade As String, ByVal valDiferenca As Double, _
                                    ByVal CategoriaMovimentacaoFinanceira As String) As Itens_ProcInfo

        Dim dados As New Itens_ProcInfo

        Try

            With dados
                .Empresa_item = empresa
                .ObraProc_Item = obra
                .NumProc_Item = numProcesso
                .CodInsProc_Item = codInsProc
                .NumCotProc_Item = numCotProc
                .QtdeProc_Item = qtde
                .ValUnitProc_Item = valorUnitario
                .CapInsProc_Item = cap
                .UnidProc_Item = unidade
                .ValDiferenca_Item = valDiferenca
                If Not String.IsNullOrEmpty(CategoriaMovimentacaoFinanceira) Then .CategMovFin_Item = CategoriaMovimentacaoFinanceira
            End With

            Return dados
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Builds an increase or discount line for an installment. Unlike the other builders, the
    ''' company arrives here as a String.
    ''' </summary>
    Public Function MontarAcrescDescProc(ByVal empresa As String, ByVal obra As String, _
                                         ByVal numDesconto As Integer, ByVal numProcesso As Integer, _
                                         ByVal numParcela As Integer, ByVal tipoDesconto As Byte, _
                                         ByVal modoDesconto As Byte, ByVal descricao As String, _
                                         ByVal valor As Double, ByVal data As Date, _
                                         ByVal cap As String, ByVal numProcFilho As Integer, _
                                         ByVal numParcFilho As Integer, ByVal obraFilho As String, _
                                         ByVal usuario As String, ByVal modoOrigem As Byte, _
                                         ByVal dataCad As Date, ByVal historicoLanc As String, _
                                         ByVal TipoAcrescDesc As Byte, _
                                         ByVal descontoCompensacao As Boolean) As AcrescDesc_ProcInfo

        Dim dados As New AcrescDesc_ProcInfo

        Try

            With dados
                .Empresa_acd = empresa
                .Obra_acd = obra
                .Numero_acd = numDesconto
                .NumProc_acd = numProcesso
                .NumParc_acd = numParcela
                .Tipo_acd = tipoDesconto
                .Modo_acd = modoDesconto
                ' Mid keeps at most the first 150 characters of the description. A shorter
                ' description passes through whole.
                .Descricao_acd = Mid(descricao, 1, 150)
                .Valor_acd = valor
                .Data_acd = data.ToString("d")
                ' The only case that skips CAP is a percentage discount, where both conditions
                ' hold. A percentage increase or a value discount still receives it. The check
                ' reads the properties just set, so it uses the mode and type passed in.
                If Not (.Modo_acd = Global.Talledex.UAU.Comp.ModoDesconto.Percentual And .Tipo_acd = Global.Talledex.UAU.Comp.TipoAcrescDesc.Desconto) Then
                    .Cap_acd = cap

                End If
                .NumProcFilho_Acd = numProcFilho
                .NumParcFilho_Acd = numParcFilho
                .ObraFilho_Acd = obraFilho
                .UsrCAd_Acd = usuario
                .ModoOrigem_Acd = modoOrigem
                ' Like the launch date above, the registration date is stored as short date text
                ' in the current culture.
                .DAtaCad_Acd = dataCad.ToString("d")
                ' An empty posting history is skipped. The flags and the increase/discount type
                ' are always copied.
                If Not String.IsNullOrEmpty(historicoLanc) Then .HistLanc_acd = historicoLanc
                .TipoAcrescDesc_acd = TipoAcrescDesc
                .DescCompensacao_acd = descontoCompensacao
            End With

            Return dados
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Copies all eleven link values straight into a ProcVincInfo, with no checks. The planning
    ''' month stays a Date rather than being formatted as text.
    ''' </summary>
    Public Function MontarProcVinc(ByVal empresa As Short, ByVal obra As String, _
                                   ByVal numProcesso As Integer, ByVal insumoProc As String, _
                                   ByVal item As String, ByVal prod As Integer, _
                                   ByVal contrato As Integer, ByVal composicao As String, _
                                   ByVal insumoPl As String, ByVal mesPl As Date, _
                                   ByVal numProcVinc As Integer) As ProcVincInfo

        Dim dados As New ProcVincInfo

        Try

            dados.Empresa_PrVinc = empresa
            dados.Obra_PrVinc = obra
            dados.NumProc_PrVinc = numProcesso
            dados.InsumoProc_PrVinc = insumoProc
            dados.Item_PrVinc = item
            dados.Prod_PrVinc = prod
            dados.Contrato_PrVinc = contrato
            dados.Comp_PrVinc = composicao
            dados.InsumoPL_PrVinc = insumoPl
            dados.PLMes_PrVinc = mesPl
            dados.NumProcVinc_PrVinc = numProcVinc

            Return dados
        Catch ex As Exception
            Throw
        End Try
    End Function
    ''' <summary>
    ''' Sets only the payment type. Every other property of the returned CodigoImpostoInfo keeps its
    ''' default value.
    ''' </summary>
    Public Function MontarCodigoImposto(tipoPagto As String) As CodigoImpostoInfo
        Dim dados As New CodigoImpostoInfo

        Try
            dados.TipoPgto_Cimp = tipoPagto

            Return dados
        Catch ex As Exception
            Throw
        End Try
    End Function

End Class
