' Merges several selected payment processes into one new process, inside a single database
' transaction. Callers first fill the selection with AdicionarProcesso and set listaParcelas to
' the new installment plan. Agrupar then validates and builds the ProcessoPagamento held in
' _processo step by step: header, merged items, installments, SI items and advances. It saves that
' process, moves comments, files, pendencies and delivery-date history to the new number, creates
' a freight process when one is linked, and deletes the originals. The steps share _processo,
' _listaProcessosSel and _usuario, so their order in Agrupar matters, and once the transaction is
' open a reported failure or an exception rolls everything back.
Imports Talledex.UAU.Comp
Imports Talledex.UAU.Obras

Public Class ReagruparProcesso

    ''' <summary>
    ''' Origin processes in the order they were added. Item 0 acts as the template: the new header,
    ''' its parameters, the purchase order used for item totals and the delivery-date history key
    ''' all come from it. Nothing in this class removes entries, so adding the same key twice stores
    ''' it twice, and a second Agrupar on the same instance sees the earlier selection too.
    ''' </summary>
    Private _listaProcessosSel As List(Of Repositorio.Dados_ProcInfo) = New List(Of Repositorio.Dados_ProcInfo)
    ''' <summary>
    ''' Process being assembled in memory. Its Dados_proc.Num_Proc is 0 while being built. After
    ''' GravarNovoProcesso, Agrupar reads Dados_proc.Num_Proc from this object and uses it as the
    ''' new process number in every later step.
    ''' </summary>
    Private _processo As ProcessoPagamento = New ProcessoPagamento
    ''' <summary>
    ''' Set only at the start of Agrupar, before Validar runs. A Validar call from outside before
    ''' any Agrupar therefore passes Nothing as the user.
    ''' </summary>
    Private _usuario As String
    ''' <summary>
    ''' Installment plan of the new process, supplied by the caller through listaParcelas.
    ''' AdicionarParcelasNovoProcesso fails with a message when it is empty, and it writes back into
    ''' these objects.
    ''' </summary>
    Private _listaParcelas As List(Of ParcelasManutencao) = New List(Of ParcelasManutencao)

    ''' <summary>
    ''' Document types tested against TipoDoc_Proc. Both values make the new stock records
    ''' non-controlled. Patrimonio also makes each merged item row rebuild asset records, and it is
    ''' passed as a flag to the cost adjustment by payment date.
    ''' </summary>
    Private Enum TipoProcesso As Integer
        SemEstoque = 10
        Patrimonio = 11
    End Enum

    ''' <summary>
    ''' Exposes the list object itself, not a copy. The setter replaces the field, so the caller's
    ''' own ParcelasManutencao objects are the ones later changed, for example their Num_Proc being
    ''' set to 0.
    ''' </summary>
    Property listaParcelas() As List(Of ParcelasManutencao)
        Set(value As List(Of ParcelasManutencao))
            _listaParcelas = value
        End Set
        Get
            Return _listaParcelas
        End Get
    End Property

    ''' <summary>
    ''' Loads one origin header by company, work and process number and appends it to the selection.
    ''' A key that returns no row is skipped silently; the two-process minimum is only checked
    ''' later, when Agrupar runs.
    ''' </summary>
    Public Sub AdicionarProcesso(empresa As Integer, obra As String, processo As Integer)
        Try
            Dim objDadosProc As Repositorio.Dados_Proc
            Dim objDadosProcInfo As Repositorio.Dados_ProcInfo
            objDadosProc = (New GerProcessoPagamento).ConsultarDadosProcPorChave(empresa, obra, processo)
            ' Only a found row is added, so a wrong key does not leave an empty entry in the
            ' selection.
            If objDadosProc.RowCount > 0 Then
                objDadosProcInfo = objDadosProc.GetInfoData
                _listaProcessosSel.Add(objDadosProcInfo)
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Validation lives entirely in GerAcompEntrega.ValidarReagruparProcessos, which receives the
    ''' current selection, the installment plan and _usuario. The local resultado takes no part in
    ''' the value returned.
    ''' </summary>
    Public Function Validar() As ResultadoExecucao
        Try
            Dim resultado As New ResultadoExecucao
            Dim AcompEntrega As New GerAcompEntrega
            Return AcompEntrega.ValidarReagruparProcessos(_listaProcessosSel, _listaParcelas, _usuario)
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Runs every grouping step in a fixed order and returns the first failing ResultadoExecucao,
    ''' or a success result after commit. The new delivery date only affects the history entry
    ''' written by GravarHistoricoDtEntregaAgrupado.
    ''' </summary>
    Public Function Agrupar(usuarioAgrup As String, novaDtEntrega As Date) As ResultadoExecucao
        ' The thread's transaction manager is taken before the Try, so the Catch below can roll
        ' back through the same instance.
        Dim trans As DAL.TransactionMgr = DAL.TransactionMgr.ThreadTransactionMgr()
        Try
            Dim resultado As New ResultadoExecucao
            _usuario = usuarioAgrup

            ' Validation runs before BeginTransaction, so a rejected grouping returns without any
            ' rollback being needed.
            resultado = Validar()
            If Not resultado.Sucesso Then Return resultado

            trans.BeginTransaction()

            ' Builds only the header and parameters in memory. It also rejects a selection of
            ' fewer than two processes.
            resultado = AdicionarNovoProcesso()
            If Not resultado.Sucesso Then
                trans.RollbackTransaction()
                Return resultado
            End If

            ' Merging items must come before AdicionarSisNovoProcesso. That step looks up each SI
            ' row's input in ListaItensProcesso and fails when the input is missing.
            resultado = AdicionarItensNovoProcesso()
            If Not resultado.Sucesso Then
                trans.RollbackTransaction()
                Return resultado
            End If

            ' Installments must be added before the SI step, because advance percentages are
            ' computed from the sum of ListaParcProc.
            resultado = AdicionarParcelasNovoProcesso()
            If Not resultado.Sucesso Then
                trans.RollbackTransaction()
                Return resultado
            End If


            ' Attaches SI rows and contract advances to the merged items, and then derives the
            ' advance percentages.
            resultado = AdicionarSisNovoProcesso()
            If Not resultado.Sucesso Then
                trans.RollbackTransaction()
                Return resultado
            End If

            ' First database write of the new process. Every step after this uses
            ' _processo.Dados_proc.Num_Proc as the new number.
            resultado = GravarNovoProcesso(_processo)
            If Not resultado.Sucesso Then
                trans.RollbackTransaction()
                Return resultado
            End If

            ' Comments, pendencies and file links are moved while the origin keys still exist,
            ' since the originals are deleted only at the end.
            resultado = MigrarAnexosComentarios(_processo.Dados_proc.Num_Proc)
            If Not resultado.Sucesso Then
                trans.RollbackTransaction()
                Return resultado
            End If

            resultado = GerarComentarioGeral(_processo.Dados_proc.Num_Proc)
            If Not resultado.Sucesso Then
                trans.RollbackTransaction()
                Return resultado
            End If

            ' Freight lookup uses the origin process numbers, and its link rows use the new
            ' number, so this step needs both the saved process and the still-existing originals.
            resultado = GerarNovoProcessoFrete(_processo.Dados_proc.Num_Proc)
            If Not resultado.Sucesso Then
                trans.RollbackTransaction()
                Return resultado
            End If

            resultado = GerarListaEventos(_processo.Dados_proc.Num_Proc)
            If Not resultado.Sucesso Then
                trans.RollbackTransaction()
                Return resultado
            End If

            ' Pending delivery-date history of the originals is removed before the new entry is
            ' written. GravarHistoricoDtEntregaAgrupado then numbers the new entry from the last
            ' one still stored.
            resultado = ExcluirHistoricoDtEntregaAgrupar()
            If Not resultado.Sucesso Then
                trans.RollbackTransaction()
                Return resultado
            End If

            resultado = GravarHistoricoDtEntregaAgrupado(_processo.Dados_proc.Num_Proc, novaDtEntrega, _usuario)
            If Not resultado.Sucesso Then
                trans.RollbackTransaction()
                Return resultado
            End If

            ' Runs after the save because it checks, per input, whether the new process already
            ' has ItemPedProcesso rows in the database.
            resultado = CriarNovoItemPedProcesso(_processo.Dados_proc.Num_Proc)
            If Not resultado.Sucesso Then
                trans.RollbackTransaction()
                Return resultado
            End If

            ' Validates the saved process as a whole before the originals are removed. A failure
            ' here still rolls back the new process.
            resultado = (New ValidaProcessoPagamento(_processo.Dados_proc.Empresa_proc, _processo.Dados_proc.Obra_Proc, _processo.Dados_proc.Num_Proc)).Validar()
            If Not resultado.Sucesso Then
                trans.RollbackTransaction()
                Return resultado
            End If

            ' Originals are deleted last, because every earlier step still reads their items,
            ' notes, SI rows, advances and attachments from the database.
            resultado = (New GerProcessoPagamento).ExcluirProcessoPagamento(_processo.Dados_proc.Empresa_proc, _processo.Dados_proc.Obra_Proc, _listaProcessosSel, usuarioAgrup, False)
            If Not resultado.Sucesso Then
                trans.RollbackTransaction()
                Return resultado
            End If

            ' Sucesso is set explicitly after commit. The last step's result object is returned,
            ' carrying any message it holds.
            trans.CommitTransaction()
            resultado.Sucesso = True
            Return resultado
        Catch ex As Exception
            ' Any exception in any step, including ones rethrown by the private methods after they
            ' set their messages, undoes the whole transaction and reaches the caller.
            trans.RollbackTransaction()
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Fills _processo's header from the first selected process and copies its parameters. Nothing
    ''' here reads processes after the first, so header fields that differ between origins take the
    ''' first one's value.
    ''' </summary>
    Private Function AdicionarNovoProcesso() As ResultadoExecucao
        Dim resultado As New ResultadoExecucao
        Dim objDadosProcInfo As Repositorio.Dados_ProcInfo
        Try
            ' Example: a selection holding only one process returns this message, so a grouping
            ' always merges at least two.
            If _listaProcessosSel.Count <= 1 Then
                resultado.Sucesso = False
                resultado.Mensagem = "Deve ser selecionado mais de um processo para agrupamento!"
                Return resultado
            End If
            objDadosProcInfo = New Repositorio.Dados_ProcInfo
            _processo.Dados_proc.Empresa_proc = _listaProcessosSel.Item(0).Empresa_proc
            _processo.Dados_proc.Obra_Proc = _listaProcessosSel.Item(0).Obra_Proc
            ' Zero stands for "no number yet" here and in every child record built later.
            _processo.Dados_proc.Num_Proc = 0
            _processo.Dados_proc.User_Proc = _usuario
            _processo.Dados_proc.CodForn_Proc = _listaProcessosSel.Item(0).CodForn_Proc
            _processo.Dados_proc.Data_Proc = _listaProcessosSel.Item(0).Data_Proc
            _processo.Dados_proc.NumCot_Proc = _listaProcessosSel.Item(0).NumCot_Proc
            _processo.Dados_proc.TipoDoc_Proc = _listaProcessosSel.Item(0).TipoDoc_Proc
            _processo.Dados_proc.IntExt_Proc = _listaProcessosSel.Item(0).IntExt_Proc
            _processo.Dados_proc.ObrFiscal_Proc = _listaProcessosSel.Item(0).ObrFiscal_Proc
            _processo.Dados_proc.Contato_Proc = _listaProcessosSel.Item(0).Contato_Proc
            _processo.Dados_proc.CodMed_Proc = _listaProcessosSel.Item(0).CodMed_Proc
            _processo.Dados_proc.Contrato_Proc = _listaProcessosSel.Item(0).Contrato_Proc
            _processo.Dados_proc.OrdemCompra_Proc = _listaProcessosSel.Item(0).OrdemCompra_Proc
            _processo.Dados_proc.CategProc_proc = _listaProcessosSel.Item(0).CategProc_proc
            _processo.Dados_proc.Anexos_proc = _listaProcessosSel.Item(0).Anexos_proc
            _processo.Dados_proc.NumEnt_Proc = _listaProcessosSel.Item(0).NumEnt_Proc
            ' Appending "" turns a Nothing column value into an empty string. The two optional
            ' paying and billing companies are copied only when the first process actually has
            ' them; otherwise the new header keeps its default.
            If _listaProcessosSel.Item(0).GetValueColumn("EmpPaga_Proc") & "" <> "" Then _processo.Dados_proc.EmpPaga_Proc = _listaProcessosSel.Item(0).EmpPaga_Proc
            If _listaProcessosSel.Item(0).GetValueColumn("EmpFatura_Proc") & "" <> "" Then _processo.Dados_proc.EmpFatura_Proc = _listaProcessosSel.Item(0).EmpFatura_Proc


            Dim objDadosProcParam As Repositorio.DadosProcParam
            Dim objDadosProcParamInfo As Repositorio.DadosProcParamInfo
            ' Parameters come from the first process and are cleared of their number. A missing
            ' parameter row is reported as a retryable instability rather than a validation error.
            objDadosProcParam = New GerProcessoPagamento().ConsultarDadosProcParamPorChave(_listaProcessosSel.Item(0).Empresa_proc, _listaProcessosSel.Item(0).Obra_Proc, _listaProcessosSel.Item(0).Num_Proc)
            If objDadosProcParam.RowCount > 0 Then
                objDadosProcParamInfo = objDadosProcParam.GetInfoData
                objDadosProcParamInfo.NumProc_ProcPar = 0
                _processo.DadosProcParam = objDadosProcParamInfo
            Else
                resultado.Sucesso = False
                resultado.Mensagem = "Houve uma instabilidade ao agrupar os processos." & vbCrLf & "Por favor, tente executar novamente!"
                Return resultado
            End If

            resultado.Sucesso = True
            Return resultado
        Catch ex As Exception
            resultado.Sucesso = False
            resultado.Mensagem = "Houve uma instabilidade ao agrupar os processos." & vbCrLf & "Por favor, tente executar novamente!"
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Adds each planned installment to _processo and, for that installment, builds its surcharge
    ''' records, copies discounts and measurement discounts, writes a purchase-order history row,
    ''' and links every fiscal note of the origins to it.
    ''' </summary>
    Private Function AdicionarParcelasNovoProcesso() As ResultadoExecucao
        Dim resultado As New ResultadoExecucao
        Try


            Dim objAcrescDesc_Proc As Repositorio.AcrescDesc_ProcInfo
            Dim objAcresDescMedicao As Repositorio.AcresDescMedicaoInfo
            Dim objHistoricoProcesso As Repositorio.HistoricoProcessoInfo

            Dim novoNotFiscProc As Repositorio.Notfisc_ProcInfo
            Dim listaNotFiscProc As New List(Of Repositorio.Notfisc_ProcInfo)

            ' Sequence shared by the surcharge pair across installments. Example: surcharges on
            ' installments 1 and 3 get numbers 1 and 2.
            Dim NumAcresc As Integer = 1

            Dim GerProcessoPagamento As New Comp.GerProcessoPagamento

            ' Without a simulated or entered plan the new process would have no installments, so
            ' the step fails here.
            If _listaParcelas.Count = 0 Then
                resultado.Sucesso = False
                resultado.Mensagem = "Novos parcelamentos não simulados/informados."
                Return resultado
            End If


            'Carregando lista de notas fiscais dos processos agrupados
            For Each DadosProc As Repositorio.Dados_ProcInfo In _listaProcessosSel
                ' Notes are de-duplicated by company and note number only. Example: two origins
                ' both referencing note 500 give one entry in listaNotFiscProc.
                Dim objNotfiscProc = GerProcessoPagamento.ConsultarNotFiscProc(DadosProc.Empresa_proc, DadosProc.Obra_Proc, DadosProc.Num_Proc)
                While Not objNotfiscProc.DefaultView.EOF
                    If Not listaNotFiscProc.Exists(Function(x) x.Empresa_proc = objNotfiscProc.Empresa_proc And x.NumNfe_Proc = objNotfiscProc.NumNfe_Proc) Then listaNotFiscProc.Add(objNotfiscProc.GetInfoData)
                    objNotfiscProc.DefaultView.MoveNext()
                End While
            Next

            For Each parcela In _listaParcelas
                ' Changes the caller's installment object in place before handing it to the new
                ' process.
                parcela.parcelas.Num_Proc = 0
                _processo.AdicionarParcProc(parcela.parcelas)

                ' Criar o acrescimo caso haja 
                If parcela.parcelas.AcrescParc_Proc > 0 Then
                    objAcrescDesc_Proc = New Repositorio.AcrescDesc_ProcInfo
                    objAcrescDesc_Proc.Empresa_acd = parcela.parcelas.Empresa_proc
                    objAcrescDesc_Proc.Obra_acd = parcela.parcelas.Obra_Proc
                    objAcrescDesc_Proc.NumProc_acd = 0
                    objAcrescDesc_Proc.NumParc_acd = parcela.parcelas.NumParc_Proc
                    objAcrescDesc_Proc.Tipo_acd = 0 'Acrescimo

                    objAcrescDesc_Proc.Modo_acd = 0
                    objAcrescDesc_Proc.Valor_acd = parcela.parcelas.AcrescParc_Proc
                    objAcrescDesc_Proc.Cap_acd = parcela.capAcrescimo
                    ' Each surcharge description is rebuilt from all surcharge and discount
                    ' descriptions of every origin, which queries the database once per origin for
                    ' each installment that has a surcharge.
                    objAcrescDesc_Proc.Descricao_acd = PreencherDescricaoAcrescimo()
                    objAcrescDesc_Proc.DAtaCad_Acd = Now
                    objAcrescDesc_Proc.Data_acd = Now
                    objAcrescDesc_Proc.UsrCAd_Acd = _processo.Dados_proc.User_Proc
                    objAcrescDesc_Proc.Numero_acd = NumAcresc
                    _processo.AdicionarDescontoProcesso(objAcrescDesc_Proc)



                    objAcresDescMedicao = New Repositorio.AcresDescMedicaoInfo
                    objAcresDescMedicao.Empresa_Acd = parcela.parcelas.Empresa_proc
                    ' The measurement record uses the contract and measurement code of the new
                    ' header, which were copied from the first origin.
                    objAcresDescMedicao.Contrato_Acd = _processo.Dados_proc.Contrato_Proc
                    objAcresDescMedicao.NumProc_Acd = 0
                    objAcresDescMedicao.NumParc_Acd = parcela.parcelas.NumParc_Proc
                    objAcresDescMedicao.Tipo_Acd = 0
                    objAcresDescMedicao.Modo_Acd = 0
                    objAcresDescMedicao.Valor_Acd = parcela.parcelas.AcrescParc_Proc
                    objAcresDescMedicao.CodMed_Acd = _processo.Dados_proc.CodMed_Proc
                    objAcresDescMedicao.Num_Acd = NumAcresc

                    _processo.AdicionarAcrescDescMedicaoProcesso(objAcresDescMedicao)

                    NumAcresc = NumAcresc + 1
                End If

                ' Discounts are pulled either when the installment has a discount or when the
                ' process has a measurement code. The second argument is True when the discount is
                ' zero, so only measurement discounts are copied in that case.
                If parcela.parcelas.DescParc_Proc > 0 Or _processo.Dados_proc.CodMed_Proc > 0 Then
                    AdicionarDescontosParcelas(parcela.parcelas.NumParc_Proc, parcela.parcelas.DescParc_Proc = 0)
                End If

                ' History rows exist only for processes tied to a purchase order. Each one records
                ' the installment value as its price.
                If _processo.Dados_proc.OrdemCompra_Proc > 0 Then
                    objHistoricoProcesso = New Repositorio.HistoricoProcessoInfo
                    objHistoricoProcesso.Empresa_Hpro = parcela.parcelas.Empresa_proc
                    objHistoricoProcesso.Obra_Hpro = parcela.parcelas.Obra_Proc
                    objHistoricoProcesso.NumProc_Hpro = 0
                    objHistoricoProcesso.Codigo_Hpro = 0
                    objHistoricoProcesso.NumParc_Hpro = parcela.parcelas.NumParc_Proc
                    objHistoricoProcesso.NumOc_Hpro = _processo.Dados_proc.OrdemCompra_Proc
                    objHistoricoProcesso.Preco_Hpro = parcela.parcelas.ValorParc_Proc
                    objHistoricoProcesso.Usuario_Hpro = _usuario
                    _processo.AdicionarHistoricoProcesso(objHistoricoProcesso)
                End If

                'Adicionar notas fiscais para cada parcela
                For Each notas As Repositorio.Notfisc_ProcInfo In listaNotFiscProc
                    novoNotFiscProc = New Repositorio.Notfisc_ProcInfo
                    novoNotFiscProc.Empresa_proc = notas.Empresa_proc
                    novoNotFiscProc.Obra_Proc = notas.Obra_Proc
                    novoNotFiscProc.NumNfe_Proc = notas.NumNfe_Proc
                    novoNotFiscProc.Num_Proc = 0
                    novoNotFiscProc.NumParc_Proc = parcela.parcelas.NumParc_Proc
                    novoNotFiscProc.PorcentParcela_proc = 0
                    _processo.AdicionarNotFiscProc(novoNotFiscProc)
                Next

            Next

            resultado.Sucesso = True
            Return resultado
        Catch ex As Exception
            resultado.Sucesso = False
            resultado.Mensagem = "Houve uma instabilidade ao agrupar os processos." & vbCrLf & "Por favor, tente executar novamente."
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Merges the origin items by input code, recomputes each merged item's price difference
    ''' against the whole purchase order, and adds one stock record per merged item. Patrimonio
    ''' origins also rebuild their asset rows through AdicionarNovoPatrimonio.
    ''' </summary>
    Private Function AdicionarItensNovoProcesso() As ResultadoExecucao
        Dim resultado As New ResultadoExecucao

        Try
            ' Verifica se o processo possui algum item e guarda na variável local
            Dim GerProcessoPagamento As New Comp.GerProcessoPagamento

            For Each DadosProc As Repositorio.Dados_ProcInfo In _listaProcessosSel
                Dim ItensProc As Repositorio.Itens_Proc = GerProcessoPagamento.ConsultarItensProc(DadosProc.Empresa_proc, DadosProc.Obra_Proc, DadosProc.Num_Proc)
                While Not ItensProc.DefaultView.EOF
                    Dim itemProcessoPagamento = New ItensProcessoPagamento()
                    itemProcessoPagamento.Itens_proc = ItensProc.GetInfoData
                    itemProcessoPagamento.Itens_proc.NumProc_Item = 0

                    ' Merge key is the input code alone. Example: input X with quantity 2 in one
                    ' origin and 3 in another becomes one item of quantity 5. The unit value and
                    ' the other fields stay those of the first origin that had X.
                    Dim IndItem As Integer = _processo.ListaItensProcesso.FindIndex(Function(x) x.Itens_proc.CodInsProc_Item = itemProcessoPagamento.Itens_proc.CodInsProc_Item)

                    If IndItem = -1 Then
                        ' Caso o item da lista ainda não tenha sido adicionado, 
                        ' realizar a inclusão do item
                        _processo.AdicionarItensProcesso(itemProcessoPagamento)

                        ' o insumo já foi adicionado na lista de itens, 
                        ' realizar apenas os incrementos da qtde e do valor
                    Else
                        ' When an input repeats, the merged item keeps the highest quotation
                        ' number seen among the origins.
                        If itemProcessoPagamento.Itens_proc.NumCotProc_Item > _processo.ListaItensProcesso(IndItem).Itens_proc.NumCotProc_Item Then
                            _processo.ListaItensProcesso(IndItem).Itens_proc.NumCotProc_Item = itemProcessoPagamento.Itens_proc.NumCotProc_Item
                        End If
                        _processo.ListaItensProcesso(IndItem).Itens_proc.QtdeProc_Item = _processo.ListaItensProcesso(IndItem).Itens_proc.QtdeProc_Item + itemProcessoPagamento.Itens_proc.QtdeProc_Item
                        _processo.ListaItensProcesso(IndItem).Itens_proc.ValDiferenca_Item = Dbl(_processo.ListaItensProcesso(IndItem).Itens_proc.ValDiferenca_Item) + Dbl(itemProcessoPagamento.Itens_proc.ValDiferenca_Item)
                    End If

                    ' Asset rebuilding depends on the origin's own document type, so in a mixed
                    ' selection only Patrimonio origins' rows trigger it.
                    If DadosProc.TipoDoc_Proc = TipoProcesso.Patrimonio Then
                        AdicionarNovoPatrimonio(ItensProc.GetInfoData)
                    End If

                    ItensProc.DefaultView.MoveNext()
                End While
            Next

            Dim GeradorNumControl As New Comp.GerNumControl
            Dim GerEstoque As New GerEstoque
            Dim totalDif As Double = 0

            'Buscar valor total da nota a ser distribuido no item
            Dim ItensOC = GerProcessoPagamento.ConsultarItensProcPorOrdemCompra(_listaProcessosSel(0).Empresa_proc, _listaProcessosSel.Item(0).Obra_Proc, _listaProcessosSel.Item(0).OrdemCompra_Proc)

            For Each ItensProc As Comp.ItensProcessoPagamento In _processo.ListaItensProcesso

                ' Merged value of the item, rounded to 2 decimals. The summed ValDiferenca is not
                ' part of it.
                Dim TotalProc As Double = ArredN(Dbl(ItensProc.Itens_proc.QtdeProc_Item) * Dbl(ItensProc.Itens_proc.ValUnitProc_Item), 2)
                Dim totalProcAtual As Double = 0

                ItensOC.Filter = "CodInsProc_item = '" & ItensProc.Itens_proc.CodInsProc_Item & "'"

                Dim TotalOC As Double = 0

                While Not ItensOC.DefaultView.EOF
                    ' Order rows from processes outside the selection count as value already used
                    ' by other processes, including their difference. Every row counts toward the
                    ' order total.
                    If _listaProcessosSel.FindIndex(Function(x) x.Num_Proc = ItensOC.NumProc_Item) = -1 Then
                        totalProcAtual = totalProcAtual + ArredN(Dbl(ItensOC.QtdeProc_Item) * Dbl(ItensOC.ValUnitProc_Item) + Dbl(ItensOC.ValDiferenca_Item), 2)
                    End If

                    TotalOC = TotalOC + ItensOC.Total_Item
                    ItensOC.DefaultView.MoveNext()
                End While

                ' Example: the order totals 1000 for input X across processes A (400), B (300) and
                ' C (300). With A and B selected the merged value is 700, so the difference is
                ' (1000 - 700) - 300 = 0.
                totalDif = (TotalOC - TotalProc) - totalProcAtual

                ' Overwrites the difference summed during the merge, so the merged item absorbs
                ' whatever remains of the order total for its input.
                ItensProc.Itens_proc.ValDiferenca_Item = totalDif


                ' GERA UM NOVO REGISTRO DE FEstoque PARA CADA ITEM NOVO
                Dim objFEstoqueInfo As New Repositorio.FEstoqueInfo
                ' Each merged item receives its own stock control number from the company's
                ' "ESTOQUE" sequence. NumProc_Est stays 0 like the other child records.
                objFEstoqueInfo.NumEst_Est = GeradorNumControl.GeraNumControl("ESTOQUE", ItensProc.Itens_proc.Empresa_item)
                objFEstoqueInfo.Empresa_est = ItensProc.Itens_proc.Empresa_item
                objFEstoqueInfo.Obra_Est = ItensProc.Itens_proc.ObraProc_Item
                objFEstoqueInfo.NumProc_Est = 0
                objFEstoqueInfo.NumCot_Est = _processo.Dados_proc.NumCot_Proc
                objFEstoqueInfo.NumOC_Est = _processo.Dados_proc.OrdemCompra_Proc
                objFEstoqueInfo.Ins_Est = ItensProc.Itens_proc.CodInsProc_Item
                ' Both listed document types produce stock records with stock control off; every
                ' other type turns it on.
                If _processo.Dados_proc.TipoDoc_Proc = TipoProcesso.SemEstoque Or _processo.Dados_proc.TipoDoc_Proc = TipoProcesso.Patrimonio Then
                    objFEstoqueInfo.ControlaEst_Est = 0
                Else
                    objFEstoqueInfo.ControlaEst_Est = 1
                End If
                objFEstoqueInfo.DataCad_Est = Now.Date
                objFEstoqueInfo.Qtde_Est = Dbl(ItensProc.Itens_proc.QtdeProc_Item)
                objFEstoqueInfo.Status_Est = 1
                objFEstoqueInfo.ValPrecoUnit_Est = ItensProc.Itens_proc.ValUnitProc_Item

                ItensProc.AdicionarFEstoque(objFEstoqueInfo)
            Next

            resultado.Sucesso = True
            Return resultado
        Catch ex As Exception
            resultado.Sucesso = False
            resultado.Mensagem = "Houve uma instabilidade ao agrupar os processos." & vbCrLf & "Por favor, tente executar novamente!"
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Works in two passes per origin. The first pass checks that each input has the same G1G2_ins
    ''' value in every origin. The second merges each SI row into the matching item's
    ''' ListaItemProcSi, adding quantity or price, and collects that input's contract advances. It
    ''' ends by turning the advance totals into percentages of the installment total.
    ''' </summary>
    Private Function AdicionarSisNovoProcesso() As ResultadoExecucao
        Dim resultado As New ResultadoExecucao
        Dim Aprov As New GerSiAprovada
        Dim SisItemProc As Repositorio.ItemProcSI
        Dim SiItemProcessoPagamento As Repositorio.ItemProcSIInfo
        Dim posItem As Integer


        'ITEM
        'Carregar o item da lista de Valor
        'Efetuar comparação para trazer somente o último item de cada sequencia
        'Após somar os itens de Acordo com o tipo de item do SI

        Dim items As New Dictionary(Of String, Byte)
        Dim itens_adiantamento As New List(Of String)

        Try
            For Each processo In _listaProcessosSel

                SisItemProc = Aprov.ConsultarItemProcSI(processo.Empresa_proc, processo.Obra_Proc, processo.Num_Proc, "")
                ' Sorted by input ascending. MoveFirst below restarts the second pass from the
                ' first row of this sorted view.
                SisItemProc.Sort = "InsumoProc_itsi ASC"
                ' Cleared per origin, so advances are fetched once for each pair of origin process
                ' and input.
                itens_adiantamento.Clear()

                While Not SisItemProc.DefaultView.EOF
                    If items.Count > 0 AndAlso items.ContainsKey(SisItemProc.InsumoProc_itsi) Then
                        If items(SisItemProc.InsumoProc_itsi) <> SisItemProc.DefaultView.Fields("G1G2_ins").Value() Then
                            resultado.Sucesso = False
                            resultado.Mensagem = "Foi identificado tipos de controle diferente para os itens do processo ao agrupar." & vbCrLf & "Verifique o item " & SisItemProc.InsumoProc_itsi & " nos processos a serem agrupados!"
                            Return resultado
                        End If
                    Else
                        'Se não contém o item no dictionary adiciona o iten ao processo
                        items.Add(SisItemProc.InsumoProc_itsi, SisItemProc.DefaultView.Fields("G1G2_ins").Value())
                    End If
                    SisItemProc.DefaultView.MoveNext()
                End While

                ' Origins without SI rows skip the merge, and they also never look up advances.
                If SisItemProc.RowCount <= 0 Then Continue For

                SisItemProc.DefaultView.MoveFirst()

                While Not SisItemProc.DefaultView.EOF
                    ' Every SI input must already be a merged item. Otherwise the step fails with
                    ' the instability message, since an SI row cannot exist without its item.
                    Dim posCurrentProcItem As Integer = _processo.ListaItensProcesso.FindIndex(Function(x) x.Itens_proc.CodInsProc_Item = SisItemProc.InsumoProc_itsi)
                    If posCurrentProcItem <> -1 Then

                        ' Two SI rows are the same when input, contract, product, item, service,
                        ' planned input and month all match. Only then are they summed instead of
                        ' added.
                        posItem = _processo.ListaItensProcesso(posCurrentProcItem).ListaItemProcSi.FindIndex(Function(x) x.InsumoProc_itsi = SisItemProc.InsumoProc_itsi() _
                                                And x.Contrato_itsi = SisItemProc.Contrato_itsi _
                                                And x.Prod_itsi = SisItemProc.Prod_itsi() _
                                                And x.Item_itsi = SisItemProc.Item_itsi() _
                                                And x.Comp_itsi = SisItemProc.Comp_itsi() _
                                                And x.InsumoPL_itsi = SisItemProc.InsumoPL_itsi _
                                                And x.PLMes_itsi = SisItemProc.PLMes_itsi)

                        If posItem = -1 Then
                            SiItemProcessoPagamento = SisItemProc.GetInfoData()
                            SiItemProcessoPagamento.NumProc_itsi = 0
                            _processo.ListaItensProcesso(posCurrentProcItem).AdicionarItemProcSI(SiItemProcessoPagamento)
                        Else
                            'SOMATÓRIO DA QTDE PARA I
                            If SisItemProc.DefaultView.Fields("G1G2_ins").Value() = 1 Then
                                _processo.ListaItensProcesso(posCurrentProcItem).ListaItemProcSi(posItem).Qtde_itsi += SisItemProc.Qtde_itsi
                            Else
                                'SOMATÓRIO DO VALOR PARA D e C
                                _processo.ListaItensProcesso(posCurrentProcItem).ListaItemProcSi(posItem).Preco_itsi += SisItemProc.Preco_itsi
                            End If
                        End If

                    Else
                        resultado.Sucesso = False
                        resultado.Mensagem = "Houve uma instabilidade ao agrupar os processos." & vbCrLf & "Por favor, tente executar novamente!"
                        Return resultado
                    End If

                    ' Because the list was cleared for this origin, its first row always makes
                    ' this call. The check below therefore always sees a result returned by
                    ' AdicionarAdiantamentos.
                    If Not itens_adiantamento.Contains(SisItemProc.InsumoProc_itsi) Then
                        resultado = AdicionarAdiantamentos(processo.Empresa_proc, processo.Obra_Proc, processo.Num_Proc, SisItemProc.InsumoProc_itsi)
                        itens_adiantamento.Add(SisItemProc.InsumoProc_itsi)
                    End If

                    If Not resultado.Sucesso Then Return resultado

                    SisItemProc.DefaultView.MoveNext()

                End While
            Next

            Dim totalAdiantamentos As Double = 0

            ' Total payable of the new process: value plus surcharge minus discount, summed over
            ' all installments.
            totalAdiantamentos = _processo.ListaParcProc.Sum(Function(x) (x.ValorParc_Proc + x.AcrescParc_Proc - x.DescParc_Proc))

            For Each item In _processo.listaAdiantamento
                ' Example: installments of 600 and 400 and an advance total of 250 give
                ' Valor_AdCont = 25. A zero installment total makes this Double division give
                ' infinity or NaN instead of throwing.
                item.Valor_AdCont = ((item.Total_AdCont / totalAdiantamentos) * 100)
            Next

            resultado.Sucesso = True
            Return resultado
        Catch ex As Exception
            resultado.Sucesso = False
            resultado.Mensagem = "Houve uma instabilidade ao agrupar os processos." & vbCrLf & "Por favor, tente executar novamente!"
            Throw
        End Try

    End Function

    ''' <summary>
    ''' For one origin and input, merges the origin's AdContSi rows into the item's ListaAdContSi,
    ''' adding prices when the key repeats. It also accumulates each advance contract's total in
    ''' _processo.listaAdiantamento; AdicionarSisNovoProcesso later turns those totals into
    ''' percentages.
    ''' </summary>
    Private Function AdicionarAdiantamentos(empresa As Integer, obra As String, processo As Integer, insumoProc As String) As ResultadoExecucao
        Dim resultado As New ResultadoExecucao
        Try

            Dim Contratos As New GerContratos

            Dim AdContSi As Repositorio.AdContSi = Contratos.ConsultarAdContSiPorItemProcesso(empresa, obra, processo, insumoProc)
            Dim Contrato As Integer

            Dim adContSiInfo As Repositorio.AdContSiInfo
            Dim posItem As Integer
            Dim posAdiant As Integer

            ' All advance-contract rows of this origin are loaded once. The loop below narrows
            ' them to one contract with Filter.
            Dim adiantamentoContrato As Repositorio.AdiantamentoContrato = Contratos.ConsultarAdiantamentoContrato(empresa, obra, processo)
            Dim adInfo As Repositorio.AdiantamentoContratoInfo

            While Not AdContSi.DefaultView.EOF
                'Localizar Item
                posItem = _processo.ListaItensProcesso.FindIndex(Function(x) x.Itens_proc.CodInsProc_Item = insumoProc)

                If posItem <> -1 Then

                    'localizar item AdSi
                    posAdiant = _processo.ListaItensProcesso(posItem).ListaAdContSi.FindIndex(Function(x) x.InsumoProc_AdSi = insumoProc _
                                                                                               And x.Contrato_AdSi = AdContSi.Contrato_AdSi _
                                                                                               And x.Prod_AdSi = AdContSi.Prod_AdSi _
                                                                                               And x.Item_AdSi = AdContSi.Item_AdSi _
                                                                                               And x.Comp_AdSi = AdContSi.Comp_AdSi _
                                                                                               And x.InsumoPL_AdSi = AdContSi.InsumoPL_AdSi _
                                                                                               And x.PLMes_AdSi = AdContSi.PLMes_AdSi _
                                                                                               And x.ItemCont_AdSi = AdContSi.ItemCont_AdSi)

                    If posAdiant = -1 Then
                        adContSiInfo = AdContSi.GetInfoData()
                        adContSiInfo.NumProc_AdSi = 0
                        _processo.ListaItensProcesso(posItem).AdicionarAdContSi(adContSiInfo)
                        Contrato = adContSiInfo.NumContrato_AdSi
                    Else
                        _processo.ListaItensProcesso(posItem).ListaAdContSi(posAdiant).Preco_AdSi += AdContSi.Preco_AdSi
                        Contrato = _processo.ListaItensProcesso(posItem).ListaAdContSi(posAdiant).NumContrato_AdSi
                    End If

                    ' Advance contracts are kept once per contract number across all origins and
                    ' inputs.
                    Dim posAdCont As Integer = _processo.listaAdiantamento.FindIndex(Function(x) x.Contrato_AdCont = Contrato)
                    If posAdCont = -1 Then
                        ' Reads the origin's advance row for this contract as the template for the
                        ' new process's entry.
                        adiantamentoContrato.Filter = "Contrato_adcont = " & Contrato
                        adInfo = adiantamentoContrato.GetInfoData
                        adInfo.NumProc_AdCont = 0
                        ' Total starts with this row's price and Valor stays 0 until the
                        ' percentages are computed after all origins are processed.
                        adInfo.Total_AdCont = AdContSi.Preco_AdSi
                        adInfo.Valor_AdCont = 0
                        adInfo.Num_AdCont = 0
                        _processo.AdicionarAdiantamento(adInfo)
                    Else
                        ' A contract already present only grows its total, so its template row
                        ' comes from the first origin in which it appeared.
                        _processo.listaAdiantamento(posAdCont).Total_AdCont += AdContSi.Preco_AdSi
                    End If

                Else
                    resultado.Sucesso = False
                    resultado.Mensagem = "Houve uma instabilidade ao agrupar os processos." & vbCrLf & "Por favor, tente executar novamente!"
                    Return resultado
                End If
                AdContSi.DefaultView.MoveNext()
            End While

            resultado.Sucesso = True
            Return resultado
        Catch ex As Exception
            resultado.Sucesso = False
            resultado.Mensagem = "Houve uma instabilidade ao agrupar os processos." & vbCrLf & "Por favor, tente executar novamente!"
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Copies every original's ItemPedProcesso rows to the new number, skipping inputs already
    ''' saved for it or copied from an earlier original. Rows are gathered here and saved once at
    ''' the end.
    ''' </summary>
    Private Function CriarNovoItemPedProcesso(novoProcesso As Integer) As ResultadoExecucao
        Dim resultado As New ResultadoExecucao

        Try


            Dim GerProcessoPagamento As New Comp.GerProcessoPagamento

            Dim objItemPedProcesso As Repositorio.ItemPedProcesso

            Dim objNovoItemPedProcesso As New Repositorio.ItemPedProcesso
            ' Inputs copied from earlier origins. It is extended only after each origin finishes,
            ' so repeated rows of one input inside the same origin are all copied. Example: an
            ' origin with rows X, X, Y copies all three; a later origin's X is skipped.
            Dim insumosNovoProcesso As New List(Of String)

            For Each item In _listaProcessosSel
                Dim insumosDesteProcesso As New List(Of String)
                objItemPedProcesso = GerProcessoPagamento.ConsultarItemPedProcesso(item.Empresa_proc, item.Obra_Proc, item.Num_Proc)
                While Not objItemPedProcesso.DefaultView.EOF
                    ' The database check skips inputs the save in GravarNovoProcesso already wrote
                    ' under the new number. It runs once per source row inside the transaction.
                    If Not insumosNovoProcesso.Contains(objItemPedProcesso.Insumo_ItemProc) AndAlso GerProcessoPagamento.ConsultarItemPedProcessoPorInsumo(item.Empresa_proc, item.Obra_Proc, novoProcesso, objItemPedProcesso.Insumo_ItemProc).RowCount = 0 Then
                        ' Renumbers the current source row before taking its data. Only the new
                        ' collection is saved, so this value goes into the copied row.
                        objItemPedProcesso.NumProc_ItemProc = novoProcesso
                        objNovoItemPedProcesso.AddNew(objItemPedProcesso.GetInfoData)
                        insumosDesteProcesso.Add(objItemPedProcesso.Insumo_ItemProc)
                    End If
                    objItemPedProcesso.DefaultView.MoveNext()
                End While
                insumosNovoProcesso.AddRange(insumosDesteProcesso)
            Next

            ' All collected rows are written in one Save after every origin has been read.
            objNovoItemPedProcesso.Save(False)


            resultado.Sucesso = True
            Return resultado
        Catch ex As Exception
            resultado.Sucesso = False
            resultado.Mensagem = "Houve uma instabilidade ao agrupar os processos." & vbCrLf & "Por favor, tente executar novamente!"
            Throw
        End Try
    End Function

    ''' <summary>
    ''' For each origin, deletes its delivery-date history rows selected by company, work, purchase
    ''' order and process number, joining those conditions with AND.
    ''' </summary>
    Private Function ExcluirHistoricoDtEntregaAgrupar() As ResultadoExecucao
        Dim resultado As New ResultadoExecucao

        Try


            Dim GerEstoque As New Comp.GerEstoque


            For Each item In _listaProcessosSel
                GerEstoque.BuscarHistoricoDTEntregaARealizar(item.Empresa_proc, item.Obra_Proc, item.OrdemCompra_Proc, item.Num_Proc).Query.DeleteFromQuery("AND")

            Next

            resultado.Sucesso = True
            Return resultado
        Catch ex As Exception
            resultado.Sucesso = False
            resultado.Mensagem = "Houve uma instabilidade ao agrupar os processos." & vbCrLf & "Por favor, tente executar novamente!"
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Writes one delivery-date history entry for the new process under the first origin's purchase
    ''' order, carrying the date chosen by the user.
    ''' </summary>
    Private Function GravarHistoricoDtEntregaAgrupado(novoProcesso As Integer, newDataEntrega As Date, usuario As String) As ResultadoExecucao
        Dim resultado As New ResultadoExecucao

        Try


            Dim GerEstoque As New Comp.GerEstoque
            ' Looks up the last history number for the purchase order using process 0. Example: a
            ' last number of 4 gives the new entry number 5.
            Dim UltimoHistoricoDTEntrega As Integer = GerEstoque.BuscarUltimoHistoricoDTEntrega(_listaProcessosSel(0).Empresa_proc, _listaProcessosSel(0).Obra_Proc, _listaProcessosSel(0).OrdemCompra_Proc, 0, False)

            Dim HDT As New Repositorio.HistoricoDtEntregaInfo
            HDT.Empresa_HDt = _listaProcessosSel(0).Empresa_proc
            HDT.Obra_HDt = _listaProcessosSel(0).Obra_Proc
            HDT.NumProc_HDt = novoProcesso
            HDT.NumOC_HDt = _listaProcessosSel(0).OrdemCompra_Proc
            HDT.Num_HDt = UltimoHistoricoDTEntrega + 1
            HDT.DataEntrega_HDt = newDataEntrega
            HDT.Anexos_HDt = 0
            ' The user name is stored upper-cased. Only the parameter copy changes, not _usuario.
            usuario = usuario.ToUpper
            HDT.UsrAlt_HDt = usuario
            HDT.DataAlt_HDt = DateTime.Now

            ' The save result is returned directly, so its message, if any, reaches Agrupar
            ' unchanged.
            Return GerEstoque.GravarHistoricoDTEntrega(HDT)

        Catch ex As Exception
            resultado.Sucesso = False
            resultado.Mensagem = "Houve uma instabilidade ao agrupar os processos." & vbCrLf & "Por favor, tente executar novamente!"
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Shared by the main process and the freight process. It saves the process through
    ''' GerProcessoPagamentoSimplificado, reads the user's currency (default "R$"), optionally
    ''' adjusts cost by payment month, then generates SI projections and updates the SI item
    ''' percentages. Passed ByRef, so the caller's object is the one saved.
    ''' </summary>
    Private Function GravarNovoProcesso(ByRef processo As ProcessoPagamento) As ResultadoExecucao
        Dim resultado As New ResultadoExecucao
        Dim GerSiAprov As New GerSiAprov
        Dim ProjecaoSI As ProjecaoSI

        Try


            resultado = (New GerProcessoPagamentoSimplificado).GravarProcessoPagamento(processo, _usuario, False, False, False, False, Nothing)
            If Not resultado.Sucesso Then Return resultado

            Dim objConfigUsuarios As Repositorio.ConfigUsuarios
            Dim gerConfiguracoesUAU = New Comp.GerConfiguracoesUAU
            ' The WMoedaAtiva setting is looked up per user; with no row the default currency
            ' stays in use.
            objConfigUsuarios = gerConfiguracoesUAU.ConsultarConfigUsuariosPorChave("WMoedaAtiva", _usuario)

            Dim Moeda As String = "R$"
            If objConfigUsuarios.RowCount > 0 Then
                Moeda = objConfigUsuarios.Valor_cfg
            End If

            ' The flag is a parameter copied from the first origin, or from the freight process
            ' when called for freight.
            If processo.DadosProcParam.ApropDataPgto_procpar And processo.Dados_proc.TipoDoc_Proc <> 4 Then 'TK 12354 - Retirado Patrimônio da verificação para não atualizar valor do custo apropriado ao criar processo.
                resultado = AtualizarCustoApropMesPgto(processo, Moeda, _usuario)
                If Not resultado.Sucesso Then Return resultado
            End If


            ' Só considera tipo de doc diferente do 4 para não gerar SI para cpa de pat.
            If processo.Dados_proc.TipoDoc_Proc <> 4 Then
                ' One projection object is reused for every SI row of every item, with its fields
                ' overwritten on each pass. GerarDatasSI runs once afterwards on the same object.
                ProjecaoSI = New ProjecaoSI
                For Each item In processo.ListaItensProcesso
                    For Each itemSi In item.ListaItemProcSi
                        ProjecaoSI.empresa = itemSi.Empresa_itsi
                        ProjecaoSI.obra = itemSi.Obra_itsi
                        ProjecaoSI.item = itemSi.Item_itsi
                        ProjecaoSI.produto = itemSi.Prod_itsi
                        ProjecaoSI.contrato = itemSi.Contrato_itsi
                        ProjecaoSI.servico = itemSi.Comp_itsi
                        ProjecaoSI.insumo = itemSi.InsumoPL_itsi
                        ProjecaoSI.mes = itemSi.PLMes_itsi
                        resultado = ProjecaoSI.GerarSI(_usuario, Moeda, False, False, False, False)
                        ' Any projection failure replaces its message with the generic instability
                        ' text and stops before the percentages are updated.
                        If Not resultado.Sucesso = True Then
                            resultado.Sucesso = False
                            resultado.Mensagem = "Houve uma instabilidade ao agrupar os processos." & vbCrLf & "Por favor, tente executar novamente!"
                            Return resultado
                        End If
                    Next
                Next

                If ProjecaoSI.stringLista.Trim() <> "" Then
                    ProjecaoSI.GerarDatasSI()
                End If

                ' Percentages are recalculated from the saved SI rows of this process under its
                ' header number, with the header's user.
                resultado = New GerSiAprov().AtualizaPorcentItemProcSi(processo.Dados_proc.Empresa_proc, processo.Dados_proc.Obra_Proc, processo.Dados_proc.Num_Proc, Moeda, processo.Dados_proc.User_Proc, False, False, True, 0, GerSiAprov.FechamentoAutomatico.Padrao, False, False)
                If Not resultado.Sucesso Then
                    Return resultado
                End If
            End If


            resultado.Sucesso = True
            Return resultado
        Catch ex As Exception
            resultado.Sucesso = False
            resultado.Mensagem = "Houve uma instabilidade ao agrupar os processos." & vbCrLf & "Por favor, tente executar novamente!"
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Funcao usada para ajustar custo apropriado do novo processo gerado para data pagamento.
    ''' Este processo foi baseado no método PagarParc da classe Acompentrega
    ''' </summary>
    ''' <param name="oProcesso">Objeto Processo</param>
    ''' <param name="moeda">Variável moeda em uso pelo usuário [ R$ - US$ - U$ ]</param>
    ''' <param name="usuario">Nome do Usuário logado</param>
    ''' <returns></returns>
    Private Function AtualizarCustoApropMesPgto(oProcesso As ProcessoPagamento, moeda As String, usuario As String) As ResultadoExecucao

        Dim GerSiAprov As New GerSiAprov
        Dim resultado As New ResultadoExecucao

        ' Comma list of origin process numbers used in the IN clause. Example: origins 101 and 102
        ' give "101,102," and then "101,102".
        Dim listaNumProcOrigem As String = String.Empty
        Dim objparcproc As New Repositorio.Parc_Proc
        Dim rsAux As New UAUADODB.Recordset
        Dim listaCapCusto As New List(Of ApropriacaoDataPagamento.parcela)
        Dim listaDtPagtoProc As New List(Of ApropriacaoDataPagamento.parcela)

        Try
            ' Carrega a lista de nunúmeros dos processos origem
            For Each processo In _listaProcessosSel
                listaNumProcOrigem &= processo.Num_Proc & ","
            Next

            ' Remove o último valor ","
            listaNumProcOrigem = listaNumProcOrigem.Remove(Len(listaNumProcOrigem) - 1)

            ' Sums the origins' installment values and discounts per payment month, keyed as
            ' "month/year" text. The work code has its quotes doubled before being placed in the
            ' SQL string.
            rsAux = objparcproc.LoadSqlRecordset(String.Format("SELECT CAST(MONTH(DtPagParc_Proc) AS VARCHAR) + '/' +  CAST(YEAR(DtPagParc_Proc) AS VARCHAR) DtPagParc_Proc,
                                                     SUM(ValorParc_proc) ValorParc_proc, SUM(descParc_Proc) descParc_Proc
                                                FROM parc_proc 
                                               WHERE Empresa_proc = {0} AND obra_proc ='{1}' AND Num_proc IN ({2}) 
                                               GROUP BY CAST(MONTH(DtPagParc_Proc) AS VARCHAR) + '/' +  CAST(YEAR(DtPagParc_Proc) AS VARCHAR)", _listaProcessosSel(0).Empresa_proc, Replace(_listaProcessosSel(0).Obra_Proc, "'", "''"), listaNumProcOrigem))

            If Not rsAux.EOF Then
                While Not rsAux.EOF
                    'Carrega o objeto info com os dados da parcela 
                    listaDtPagtoProc.Add(New ApropriacaoDataPagamento.parcela With {.mes = "01/" & Date.Parse(rsAux.Fields("DtPagParc_Proc").Value).ToString("MM/yyyy"),
                                                                                    .valor = rsAux.Fields("ValorParc_proc").Value,
                                                                                    .desconto = rsAux.Fields("descParc_Proc").Value})
                    rsAux.MoveNext()
                End While
            Else
                ' With no origin installments the adjustment is skipped and the result returns
                ' only a message.
                resultado.Mensagem = String.Format("Houve uma instabilidade ao agrupar os processos.{0}Por favor, tente executar novamente.", Environment.NewLine)
                Return resultado
            End If

            ' ROTINA PARA CARREGAR O CAPACRESTIMO PELO NOVO PROCESSO GERADO 
            For Each parcela In oProcesso.ListaParcProc

                Dim posicao = listaCapCusto.FindIndex(Function(x) x.mes = "01/" & Date.Parse(parcela.DtPagParc_Proc).ToString("MM/yyyy"))

                If posicao <> -1 Then
                    listaCapCusto.Item(posicao).valor += parcela.ValorParc_Proc
                    listaCapCusto.Item(posicao).desconto += parcela.DescParc_Proc
                Else
                    'Carrega o objeto info com os dados da parcela 
                    Dim It As New ApropriacaoDataPagamento.parcela
                    It.mes = "01/" & Date.Parse(parcela.DtPagParc_Proc).ToString("MM/yyyy")
                    It.valor = parcela.ValorParc_Proc
                    It.desconto = parcela.DescParc_Proc

                    listaCapCusto.Add(It)

                End If


            Next


            ' Passes the old and new per-month totals, so the cost allocation can move from the
            ' origins' payment months to the new ones. The last flag is fixed True.
            resultado = GerSiAprov.AjustarCustoApropriacaoDtPgto(listaDtPagtoProc, listaCapCusto, oProcesso.Dados_proc.Empresa_proc, oProcesso.Dados_proc.Obra_Proc, oProcesso.Dados_proc.Num_Proc, moeda, usuario, oProcesso.Dados_proc.TipoDoc_Proc = TipoProcesso.Patrimonio, True)

            Return resultado
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Efetua toda migração do anexo para o novo processo criado
    ''' </summary>
    ''' <param name="novoProcesso"> este parâmetro defíne o novo processo gerado</param>
    ''' <returns></returns>
    Private Function MigrarAnexosComentarios(ByVal novoProcesso As Integer) As ResultadoExecucao
        Dim resultado As New ResultadoExecucao

        Dim GerAnexo As Comp.GerAnexo
        Dim Comentario As Repositorio.Comentario
        Dim Pendencia As Repositorio.Pendencia
        Dim Arquivo As Repositorio.ArquivoVinculado

        Dim NumDoc As String
        Dim empresa As Integer
        Dim obra As String

        Try
            ' Documents are keyed by the text "PROCESSO <number>-<work>". Example: "PROCESSO
            ' 120-OB1" becomes "PROCESSO 300-OB1" for new number 300.
            GerAnexo = New Comp.GerAnexo
            NumDoc = ""

            For Each item In _listaProcessosSel

                ''Migração Comentários'''
                Comentario = GerAnexo.ConsultarComentarioPorNumDoc("PROCESSO " & item.Num_Proc & "-" & item.Obra_Proc, item.Empresa_proc)
                ' Comments are edited in place, so they now belong only to the new process.
                While Not Comentario.DefaultView.EOF
                    'altera o comentário para o novo processo
                    Comentario.NumDoc_Com = "PROCESSO " & novoProcesso & "-" & item.Obra_Proc
                    Comentario.Alter(Comentario.GetInfoData)
                    Comentario.DefaultView.MoveNext()
                End While

                '''Migração dos Arquivos'''
                Arquivo = GerAnexo.ConsultarArquivoPorIdentificador("PROCESSO " & item.Num_Proc & "-" & item.Obra_Proc, item.Empresa_proc)
                ' Files are registered again under the new key. The origin file rows are not
                ' changed here.
                While Not Arquivo.DefaultView.EOF
                    GerAnexo.GravarCaminhoArqVinculado("PROCESSO " & novoProcesso & "-" & item.Obra_Proc _
                                                       , Arquivo.Caminho_arq _
                                                       , Arquivo.UsrCad_arq _
                                                       , Arquivo.Empresa_arq _
                                                       , Arquivo.DataCad_arq _
                                                       , 1)

                    Arquivo.DefaultView.MoveNext()
                End While

                ''migração de pendencias ''
                Pendencia = GerAnexo.ConsultarPendenciaPorNumDoc("PROCESSO " & item.Num_Proc & "-" & item.Obra_Proc, item.Empresa_proc)
                ' Pendencies are edited in place like comments.
                While Not Pendencia.DefaultView.EOF
                    Pendencia.NumDoc_pen = "PROCESSO " & novoProcesso & "-" & item.Obra_Proc
                    Pendencia.Alter(Pendencia.GetInfoData)
                    Pendencia.DefaultView.MoveNext()
                End While

                ' The work and company left after the loop are those of the last origin, and they
                ' build the key for the link updates below.
                obra = item.Obra_Proc
                empresa = item.Empresa_proc

            Next


            'Atualiza Vinculos
            'Aqui não deve ser atualizado o vinculo de acomptarefa.
            GerAnexo.AtualizarVinculos(GerAnexo.TipoAnexo.Comentario, "PROCESSO " & novoProcesso & "-" & obra, empresa)
            GerAnexo.AtualizarVinculos(GerAnexo.TipoAnexo.Pendencia, "PROCESSO " & novoProcesso & "-" & obra, empresa)
            GerAnexo.AtualizarVinculos(GerAnexo.TipoAnexo.Comentario, "PROCESSO " & novoProcesso & "-" & obra, empresa)

            resultado.Sucesso = True
            Return resultado
        Catch ex As Exception
            resultado.Sucesso = False
            resultado.Mensagem = "Houve uma instabilidade ao agrupar os processos." & vbCrLf & "Por favor, tente executar novamente!"
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Adds an automatic comment to a process stating which origin numbers produced it, for example
    ''' "(120,121)". It is also called from GerarNovoProcessoFrete with the freight process's
    ''' number.
    ''' </summary>
    Private Function GerarComentarioGeral(ByVal novoProcesso As Integer) As ResultadoExecucao
        Dim resultado As New ResultadoExecucao

        Try


            Dim GerAnexo As New Comp.GerAnexo
            Dim NumDocPrincipal As String = ""
            Dim empresa As Integer
            Dim obra As String = ""
            Dim mensagem As String
            ' NumDocPrincipal sits in the usuario position, so it receives User_Proc of the last
            ' origin, and that value goes to InserirComentario. Company and work also come from
            ' the last origin.
            Dim ListaProcessosAgrupados As String = RetornaListaProcessosAgrupados(empresa, NumDocPrincipal, obra)

            mensagem = "Acompanhamento de Entregas/Reagrupar processo" & vbCrLf &
                       "Este Processo é resultado do reagrupamento dos processos (" & ListaProcessosAgrupados & ") gerando o processo " & novoProcesso

            GerAnexo.InserirComentario(Comp.GerAnexo.TipoComentario.Processo, "PROCESSO " & novoProcesso & "-" & obra, mensagem,
                                       Now, NumDocPrincipal, empresa, Nothing, GerAnexo.TipoSelecaoComentario.Automática, Nothing)

            GerAnexo.AtualizarVinculos(GerAnexo.TipoAnexo.Comentario, "PROCESSO " & novoProcesso & "-" & obra, empresa, True)

            resultado.Sucesso = True
            Return resultado
        Catch ex As Exception
            resultado.Sucesso = False
            resultado.Mensagem = "Houve uma instabilidade ao agrupar os processos." & vbCrLf & "Por favor, tente executar novamente!"
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Records one "ReagrupaProc" event naming the origins and the new process. Company, work,
    ''' quotation, purchase order and user all come from the last origin, not from _usuario.
    ''' </summary>
    Private Function GerarListaEventos(ByVal novoProcesso As Integer) As ResultadoExecucao
        Dim resultado As New ResultadoExecucao
        Try
            Dim empresa As Integer
            Dim usuario As String = ""
            Dim obra As String = ""
            Dim cotacao As Integer
            Dim ordemCompra As Integer
            Dim ListaProcessosAgrupados As String = RetornaListaProcessosAgrupados(empresa, usuario, obra, cotacao, ordemCompra)

            ' Example: company 1, quotation 5, order 7 and new process 300 give the key "1 Cot:5
            ' OC:7 Proc:300".
            Dim ChaveEvento As String = empresa & " Cot:" & cotacao & " OC:" & ordemCompra & " Proc:" & novoProcesso
            ' Str puts a leading space before non-negative numbers, so the quotation shows as
            ' "Cot: 5" in the description.
            Dim DescEvento As String = " Emp:" & empresa & " Obra:" & obra & " Cot:" & Str(cotacao) & " OC:" & ordemCompra & " Proc Origem:" & ListaProcessosAgrupados & " Novo Processo:" & novoProcesso

            Dim GerEventos As New Comp.GerEventos

            Dim evento As New Repositorio.EventosInfo

            evento.Chave_ev = ChaveEvento
            evento.Objeto_ev = "Processo"
            evento.Evento_ev = "ReagrupaProc"
            evento.Descricao_ev = DescEvento
            evento.Origem_ev = "Acompanhamento de Entrega"
            evento.Data_ev = Now.Date
            evento.Hora_ev = Date.Now.ToString("HH:mm:ss")
            evento.Usuario_ev = usuario

            GerEventos.InserirEventos(evento)

            resultado.Sucesso = True
            Return resultado
        Catch ex As Exception
            resultado.Sucesso = False
            resultado.Mensagem = "Houve uma instabilidade ao agrupar os processos." & vbCrLf & "Por favor, tente executar novamente!"
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns the origin numbers joined by commas and, through the ByRef parameters, the company,
    ''' user, work, quotation and order of the last origin. An empty selection makes the Remove call
    ''' throw ArgumentOutOfRangeException.
    ''' </summary>
    Private Function RetornaListaProcessosAgrupados(ByRef empresa As Integer _
                                                    , Optional ByRef usuario As String = "" _
                                                    , Optional ByRef obra As String = "" _
                                                    , Optional ByRef cotacao As Integer = 0 _
                                                    , Optional ByRef ordemCompra As Integer = 0) As String
        Dim listaProcessos As String = ""
        Try
            For Each processo In _listaProcessosSel
                listaProcessos &= processo.Num_Proc & ","
                empresa = processo.Empresa_proc
                usuario = processo.User_Proc
                obra = processo.Obra_Proc
                cotacao = processo.NumCot_Proc
                ordemCompra = processo.OrdemCompra_Proc
            Next
            listaProcessos = listaProcessos.Remove(listaProcessos.Length - 1, 1)
            Return listaProcessos
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Concatenates, comma-separated, the descriptions of every surcharge and discount row of every
    ''' origin, queried with the arguments 0, 0 and -1. The result becomes the text of each new
    ''' surcharge.
    ''' </summary>
    Private Function PreencherDescricaoAcrescimo() As String
        Dim descricao As String = ""
        Dim objAcrescDesc_Proc As Repositorio.AcrescDesc_Proc
        Dim GerProcessoPagamento As New GerProcessoPagamento
        Try
            For Each DadosProc As Repositorio.Dados_ProcInfo In _listaProcessosSel
                objAcrescDesc_Proc = GerProcessoPagamento.ConsultarAcrescDescProc(DadosProc.Empresa_proc, DadosProc.Obra_Proc, DadosProc.Num_Proc, 0, 0, -1)
                While Not objAcrescDesc_Proc.DefaultView.EOF
                    descricao = descricao + objAcrescDesc_Proc.Descricao_acd + ","
                    objAcrescDesc_Proc.DefaultView.MoveNext()
                End While
            Next
            ' This strips the last comma, so "A,B," becomes "A,B". With no rows at all, descricao
            ' stays "".
            If descricao.Length > 0 Then descricao = descricao.Remove(descricao.Length - 1, 1)

            Return descricao
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Copies discounts of every origin into one installment of the new process. When descontoZero
    ''' is False, each origin discount row is copied with its matching measurement discount. Then
    ''' the origin's measurement discounts with NumProc_Acd not 0 are copied as well. All copies are
    ''' renumbered from 1 on each call. Example: origins with two and one discounts give numbers 1,
    ''' 2 and 3 on numeroParcela.
    ''' </summary>
    Private Function AdicionarDescontosParcelas(ByVal numeroParcela As Integer, descontoZero As Boolean) As ResultadoExecucao
        Dim resultado As New ResultadoExecucao
        Dim objAcrescDesc_Proc As Repositorio.AcrescDesc_Proc
        Dim objAcresDescMedicao As Repositorio.AcresDescMedicao
        Try

            Dim GerProcessoPagamento As New GerProcessoPagamento
            Dim objAcrescDesc_ProcInfo As Repositorio.AcrescDesc_ProcInfo
            Dim objAcresDescMedicaoInfo As Repositorio.AcresDescMedicaoInfo
            Dim NumDescontoProcesso As Integer = 1

            For Each DadosProc As Repositorio.Dados_ProcInfo In _listaProcessosSel

                ' Busca Desconto Medição
                objAcresDescMedicao = GerProcessoPagamento.ConsultarAcresDescMedicao(DadosProc.Empresa_proc,
                                                                                     DadosProc.Num_Proc,
                                                                                     DadosProc.Contrato_Proc,
                                                                                     DadosProc.CodMed_Proc, 1)
                ' Verifica se existe desconto e medição para ser adicionado ao novo processo
                ' caso não tenha desconto porem tenha medição deve executar este codigo para adicionar CodMed ao novo processo
                If Not descontoZero Then

                    ' Buscar acrescimos e descontos do Processo
                    objAcrescDesc_Proc = GerProcessoPagamento.ConsultarAcrescDescProc(DadosProc.Empresa_proc, DadosProc.Obra_Proc, DadosProc.Num_Proc, 0, 1, -1) 'Buscar Desconto

                    ' Grava o desconto de medicao novo Processo
                    While Not objAcrescDesc_Proc.DefaultView.EOF

                        objAcrescDesc_ProcInfo = objAcrescDesc_Proc.GetInfoData

                        ' Validando se o Desconto da Parcela Possui Desconto Medicao, caso possua
                        objAcresDescMedicao.Filter = "NumParc_Acd = " & objAcrescDesc_Proc.NumParc_acd & " AND Num_Acd = " & objAcrescDesc_Proc.Numero_acd
                        If objAcresDescMedicao.RowCount > 0 Then

                            ' Desconto Medição pertence a Parcela do Processo
                            objAcresDescMedicao.NumProc_Acd = 0
                            objAcresDescMedicaoInfo = objAcresDescMedicao.GetInfoData
                            objAcresDescMedicaoInfo.NumProc_Acd = 0
                            objAcresDescMedicaoInfo.NumParc_Acd = numeroParcela
                            objAcresDescMedicaoInfo.Num_Acd = NumDescontoProcesso
                            _processo.AdicionarAcrescDescMedicaoProcesso(objAcresDescMedicaoInfo)
                        End If

                        ' Clearing the filter keeps each match independent and leaves the full set
                        ' for the filter below.
                        objAcresDescMedicao.Filter = ""

                        objAcrescDesc_ProcInfo.NumProc_acd = 0
                        objAcrescDesc_ProcInfo.Numero_acd = NumDescontoProcesso
                        objAcrescDesc_ProcInfo.NumParc_acd = numeroParcela
                        _processo.AdicionarDescontoProcesso(objAcrescDesc_ProcInfo)

                        'NumDescontoProcesso calcula com mais um para o processo inserindo o acrescimo antes do desconto por ser maior o numneo
                        NumDescontoProcesso = NumDescontoProcesso + 1
                        objAcrescDesc_Proc.DefaultView.MoveNext()
                    End While
                End If


                ' Outros Descontos da Medição NumProc_Acd =0
                objAcresDescMedicao.Filter = "NumProc_Acd <> 0"
                ' Numbering continues from the discounts above, so measurement discounts follow
                ' them in the same sequence.
                While Not objAcresDescMedicao.DefaultView.EOF
                    'Existe alguns descontos de medição que pode existir sem 
                    objAcresDescMedicao.NumProc_Acd = 0
                    objAcresDescMedicaoInfo = objAcresDescMedicao.GetInfoData
                    objAcresDescMedicaoInfo.NumProc_Acd = 0
                    objAcresDescMedicaoInfo.NumParc_Acd = numeroParcela
                    objAcresDescMedicaoInfo.Num_Acd = NumDescontoProcesso
                    _processo.AdicionarAcrescDescMedicaoProcesso(objAcresDescMedicaoInfo)

                    ' Acrescenta mais um sequencial
                    NumDescontoProcesso = NumDescontoProcesso + 1

                    objAcresDescMedicao.DefaultView.MoveNext()
                End While

            Next

            resultado.Sucesso = True
            Return resultado
        Catch ex As Exception
            resultado.Sucesso = False
            resultado.Mensagem = "Houve uma instabilidade ao agrupar os processos." & vbCrLf & "Por favor, tente executar novamente!"
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Looks for a freight process linked to any origin. When one exists, it builds a new freight
    ''' process with one installment for the summed value and one item priced at that value, saves
    ''' it through GravarNovoProcesso, links it to the new main process's SI rows and comments it.
    ''' With no freight process it succeeds without changes.
    ''' </summary>
    Private Function GerarNovoProcessoFrete(novoProcesso As Integer) As ResultadoExecucao
        Dim resultado As New ResultadoExecucao

        Try


            ' Antes de gerar o processo verificar se ele possui um processo de frete vinculado ao ProcessoPai

            Dim listaProcessos As String
            Dim empresa As Integer
            Dim usuario As String = ""
            Dim obra As String = ""
            Dim cotacao As Integer
            Dim ordemCompra As Integer
            Dim NovoProcessoPagamento As ProcessoPagamento


            listaProcessos = RetornaListaProcessosAgrupados(empresa, usuario, obra, cotacao, ordemCompra)

            Dim GerAcompEntrega As New GerAcompEntrega
            Dim DadosProcessoFrete As Repositorio.Dados_Proc
            Dim NumProcFrete As String = ""

            ' NumProcFrete is passed along and then used to load the freight installments below.
            DadosProcessoFrete = GerAcompEntrega.ConsultarDadosProcFretePorProcessoPai(empresa, obra, listaProcessos, NumProcFrete)

            If DadosProcessoFrete.RowCount > 0 Then
                NovoProcessoPagamento = New ProcessoPagamento
                ' The new freight process starts as a copy of the found freight header; only the
                ' user and, before saving, the number are changed.
                NovoProcessoPagamento.Dados_proc = DadosProcessoFrete.GetInfoData

                NovoProcessoPagamento.Dados_proc.User_Proc = _usuario

                Dim GerProcessoPagamento As New GerProcessoPagamento

                Dim objDadosProcParam As Repositorio.DadosProcParam
                objDadosProcParam = GerProcessoPagamento.ConsultarDadosProcParamPorChave(empresa, obra, DadosProcessoFrete.Num_Proc)

                If objDadosProcParam.RowCount > 0 Then
                    NovoProcessoPagamento.DadosProcParam = objDadosProcParam.GetInfoData
                    NovoProcessoPagamento.DadosProcParam.NumProc_ProcPar = 0
                Else
                    resultado.Sucesso = False
                    resultado.Mensagem = "Houve uma instabilidade ao agrupar os processos." & vbCrLf & "Por favor, tente executar novamente!"
                    Return resultado
                End If

                'DADOS PARC_PROC
                Dim ParcProc As Repositorio.Parc_Proc

                ParcProc = GerAcompEntrega.ConsultarParcProcFretePorProcessoPai(empresa, obra, NumProcFrete)

                If ParcProc.RowCount > 0 Then
                    ' The first installment is the template. Example: freight installments of 100
                    ' and 50 become one installment of 150 keeping the first one's other fields.
                    Dim infoParcProc As Repositorio.Parc_ProcInfo = ParcProc.GetInfoData
                    Dim valorTotalParc As Double = 0

                    While Not ParcProc.DefaultView.EOF
                        valorTotalParc += ParcProc.ValorParc_Proc
                        ParcProc.MoveNext()
                    End While

                    infoParcProc.ValorParc_Proc = valorTotalParc
                    infoParcProc.Num_Proc = 0
                    NovoProcessoPagamento.AdicionarParcProc(infoParcProc)
                Else
                    resultado.Sucesso = False
                    resultado.Mensagem = "Houve uma instabilidade ao agrupar os processos." & vbCrLf & "Por favor, tente executar novamente!"
                    Return resultado
                End If


                'Usando o processo novo para criar o historico pois ele terá o valor final do processo
                Dim historicoProc As New Repositorio.HistoricoProcessoInfo

                historicoProc.Empresa_Hpro = empresa
                historicoProc.Obra_Hpro = obra
                historicoProc.NumProc_Hpro = 0
                historicoProc.Codigo_Hpro = 0
                historicoProc.NumOc_Hpro = NovoProcessoPagamento.Dados_proc.OrdemCompra_Proc
                historicoProc.Usuario_Hpro = _usuario
                ' History uses the single summed installment, so its price is the freight's full
                ' value.
                historicoProc.NumParc_Hpro = NovoProcessoPagamento.ListaParcProc(0).NumParc_Proc
                historicoProc.Preco_Hpro = NovoProcessoPagamento.ListaParcProc(0).ValorParc_Proc
                historicoProc.DtAtividade_Hpro = Now.Date

                NovoProcessoPagamento.AdicionarHistoricoProcesso(historicoProc)

                'ROTINA PARA ADICIONAR ITEMPROC
                Dim itensProcFrete As Repositorio.Itens_Proc

                itensProcFrete = GerProcessoPagamento.ConsultarItensProc(empresa, obra, DadosProcessoFrete.Num_Proc)

                If itensProcFrete.RowCount > 0 Then

                    ' Only the first freight item is used, with its unit value replaced by the
                    ' freight total while its quantity is kept.
                    Dim itens_proc = itensProcFrete.GetInfoData
                    Dim itemProcessoPagamento = New ItensProcessoPagamento()
                    itemProcessoPagamento.Itens_proc = itens_proc
                    itemProcessoPagamento.Itens_proc.ValUnitProc_Item = NovoProcessoPagamento.ListaParcProc(0).ValorParc_Proc
                    itemProcessoPagamento.Itens_proc.NumProc_Item = 0

                    NovoProcessoPagamento.AdicionarItensProcesso(itemProcessoPagamento)
                Else
                    resultado.Sucesso = False
                    resultado.Mensagem = "Houve uma instabilidade ao agrupar os processos." & vbCrLf & "Por favor, tente executar novamente!"
                    Return resultado
                End If

                ' Zero before saving, as with the main process. Afterwards Dados_proc.Num_Proc is
                ' read as the freight number for the links.
                NovoProcessoPagamento.Dados_proc.Num_Proc = 0

                'ROTINA PARA GRAVAR NOVO PROCESSO
                resultado = GravarNovoProcesso(NovoProcessoPagamento)
                If Not resultado.Sucesso Then
                    Return resultado
                End If

                'ROTINA VINCULAR ITEMPROCSI COM O NOVO PROCESSO
                Dim itemProcSI As Repositorio.ItemProcSI
                Dim GerItemProcSI As New Comp.GerItemProcSI

                ' SI rows of the new main process, not of the freight, decide which link rows are
                ' created.
                itemProcSI = GerItemProcSI.ConsultarItemProcSiPorProcesso(empresa, obra, novoProcesso, False)

                Dim procVinculado As New Repositorio.ProcVinc

                ' One ProcVinc row per SI row of the main process, pointing to the freight
                ' process. All rows are saved together after the loop.
                While Not itemProcSI.DefaultView.EOF
                    Dim procVincInfo As New Repositorio.ProcVincInfo

                    procVincInfo.Empresa_PrVinc = empresa
                    procVincInfo.Obra_PrVinc = obra
                    procVincInfo.NumProc_PrVinc = novoProcesso
                    procVincInfo.InsumoProc_PrVinc = itemProcSI.InsumoProc_itsi
                    procVincInfo.Item_PrVinc = itemProcSI.Item_itsi
                    procVincInfo.Prod_PrVinc = itemProcSI.Prod_itsi
                    procVincInfo.Contrato_PrVinc = itemProcSI.Contrato_itsi
                    procVincInfo.Comp_PrVinc = itemProcSI.Comp_itsi
                    procVincInfo.InsumoPL_PrVinc = itemProcSI.InsumoPL_itsi
                    procVincInfo.PLMes_PrVinc = itemProcSI.PLMes_itsi
                    procVincInfo.NumProcVinc_PrVinc = NovoProcessoPagamento.Dados_proc.Num_Proc

                    procVinculado.AddNew(procVincInfo)

                    itemProcSI.DefaultView.MoveNext()
                End While

                procVinculado.Save(False)

                ' Gerar Comentário Geral

                resultado = GerarComentarioGeral(NovoProcessoPagamento.Dados_proc.Num_Proc)
                If Not resultado.Sucesso Then
                    Return resultado
                End If

            End If

            resultado.Sucesso = True
            Return resultado
        Catch ex As Exception
            resultado.Sucesso = False
            resultado.Mensagem = "Houve uma instabilidade ao agrupar os processos." & vbCrLf & "Por favor, tente executar novamente!"
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Rebuilds asset records for one origin item of a Patrimonio process. It reads the origin's
    ''' asset and stock entry for the input, deletes them, then adds one asset per unit of quantity
    ''' to _processo, so they are saved with the new process.
    ''' </summary>
    Public Function AdicionarNovoPatrimonio(item As Repositorio.Itens_ProcInfo) As ResultadoExecucao

        Dim retornoProcesso As New ResultadoExecucao
        Dim Entrada As New Repositorio.Entrada
        Dim Patrimonio As New Repositorio.Patrimonio
        Dim GerEstoque As New GerEstoque
        Dim GerPatrimonio As New GerPatrimonio
        Dim acompEntrega As New GerAcompEntrega
        Dim CodDeprec As String = ""
        Dim IndUtilizacao As Integer = 0
        Dim Status As Byte = 1
        Dim Quantidade As Integer = 0
        Dim QtdeLancada As Integer = 0

        Try

            retornoProcesso.Sucesso = True

            ' Quantity is converted to Integer, so a fractional quantity is rounded before
            ' counting assets.
            Quantidade = item.QtdeProc_Item

            ' Busca Patrimonio 
            Patrimonio = GerPatrimonio.ConsultarPatrimonioPorInsumo(item.Empresa_item, item.ObraProc_Item, item.NumProc_Item, item.CodInsProc_Item)

            ' Busca Estoque
            Entrada = GerEstoque.ConsultarEntradaEstoquePorInsumo(item.Empresa_item, item.ObraProc_Item, item.NumProc_Item, item.CodInsProc_Item)

            ' Excluir Patrimonio e Entrada
            retornoProcesso = acompEntrega.ExcluirPatrimonio(item.Empresa_item, item.ObraProc_Item, Quantidade, item.NumProc_Item, item.CodInsProc_Item)
            If Not retornoProcesso.Sucesso Then
                Return retornoProcesso
            End If

            ' One asset per unit. Example: quantity 3 with an entry of quantity 2 gives statuses
            ' 0, 1 and 1, because only the first pass has a remaining quantity above the entry
            ' quantity.
            While Quantidade > 0

                Dim patrimonioInfo As New Repositorio.PatrimonioInfo
                Status = 1
                ' calcular a quantidade da entrada
                If Entrada.RowCount > 0 Then


                    QtdeLancada = Entrada.Qtde_ent
                    ' calcular
                    If Quantidade > QtdeLancada Then
                        ' Situacao quando preciso adicionar Mais de uma entrada e Patrimonio para atender atender Qtde Processo
                        Status = 0
                    End If
                End If
                'Inclusão de bens
                'verificando se existe alguma movimentação ao remover o item
                'Caso exista o responsável vai receber o patrimonio pelo usuario QtdeProc_PrVinc
                If Patrimonio.RowCount > 0 Then

                    ' Depreciation code and usage indicator come from the origin asset. Without
                    ' one they stay "" and 0 for every new asset.
                    If Not String.IsNullOrEmpty(Patrimonio.CodDeprec_Pat) Then CodDeprec = Patrimonio.CodDeprec_Pat
                    If Not String.IsNullOrEmpty(Patrimonio.IndUtilizacaoBem_pat) Then IndUtilizacao = Patrimonio.IndUtilizacaoBem_pat
                End If

                patrimonioInfo.Empresa_Pat = item.Empresa_item
                patrimonioInfo.Obra_Pat = item.ObraProc_Item
                patrimonioInfo.NumProc_Pat = 0
                patrimonioInfo.CodIns_Pat = item.CodInsProc_Item
                patrimonioInfo.DataAquis_Pat = Now.Date
                patrimonioInfo.PrecoLoc_Pat = 0
                patrimonioInfo.CodDeprec_Pat = CodDeprec
                patrimonioInfo.TempoMinLoc_Pat = 0
                patrimonioInfo.Status_Pat = Status
                patrimonioInfo.CapDep_Pat = item.CapInsProc_Item
                patrimonioInfo.ValPrecoUnit_Pat = item.ValUnitProc_Item
                patrimonioInfo.IndUtilizacaoBem_pat = IndUtilizacao
                patrimonioInfo.ValorVen_Pat = 0
                patrimonioInfo.AprovDesap_Pat = False
                patrimonioInfo.Depreciar_Pat = True


                _processo.AdicionarPatrimonio(patrimonioInfo)

                ' Subtrair um item da lista de item
                Quantidade -= 1
            End While

            Return retornoProcesso

        Catch ex As Exception
            ' Sets its own message before rethrowing, so the exception still reaches Agrupar,
            ' which rolls back.
            retornoProcesso.Sucesso = False
            retornoProcesso.Mensagem = "Não foi possível adicionar novo patrimônio."
            Throw
        End Try

    End Function
End Class
