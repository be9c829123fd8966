' Runs the checks a payment process must pass before it is generated, and collects every failure
' into one ResultadoExecucao instead of stopping at the first one. The single public function
' first checks header data such as document type, company, work, supplier and user, then the item,
' installment, discount and invoice collections. After that it calls other validation methods of
' this partial class for installments, discounts, authority limits, item-type rules, item links,
' physical control, replanning, accounting history, tax retention and linked discounts, and merges
' each of their messages in. Three gates return early, so the later helper validations only run
' when the earlier groups passed.
Imports Talledex.UAU.Comp
Imports Talledex.UAU.Obras.EnmGerais
Imports Talledex.UAU.Obras.SiPendente
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.Helpers.Business
Imports Talledex.UAU.Fiscal

<ComClass()>
Partial Public Class GerValidacoesProcessoPagamento

    ''' <summary>
    ''' Created once in the constructor and only exposed through a read-only property, so callers
    ''' share this instance but cannot replace it.
    ''' </summary>
    Private _EventosAcoesValue As Eventos.ObrasEventos

    Public Sub New()
        _EventosAcoesValue = New Eventos.ObrasEventos
    End Sub

    Public ReadOnly Property EventosAcoesValue As Eventos.ObrasEventos
        Get
            Return _EventosAcoesValue
        End Get
    End Property

#Region "APIs"

    ''' <summary>
    ''' Alterar a API MntProcessoPagamento.Efetivar_ProcPagToERP quando add parâmetro
    ''' </summary>
    ''' <param name="newTipoUsoPlanObra">Quando diferente de nulo assume este valor (chamada do processamento SiPendente)</param>
    Public Function ValidacoesPreGeracaoProcessoPagamentoAPI(
                                                            ByVal processo As Comp.ProcessoPagamento,
                                                            ByVal usuario As String,
                                                            ByVal contratoVinculadoItem As Boolean,
                                                            ByRef oSiPendValidacao As SiPendenteValidacao,
                                                            Optional ByVal permitirProcessoIntegracaoFolha As Boolean = False,
                                                            Optional ByVal newTipoUsoPlanObra As Nullable(Of SiPendenteValidacao.EnUtilizacaoVerba) = Nothing) As ResultadoExecucao

        ' Taken from the first item only. The item list is non-empty on every path that gets past
        ' the first early return, so every later use of this value sees the first item's type.
        Dim vTipoItem As enmTipoItem
        Dim vResultValidacao As New ResultadoExecucao
        Dim vResultTemp As New ResultadoExecucao
        Dim vBoGerEmpresas As New Comp.GerEmpresas
        Dim vBoGerObras As New Comp.GerObras
        Dim vBoGerUsuarios As New GerUsuarios
        Dim listTempItens As New List(Of ItensProcessoPagamento)
        Dim vBoGerFornecedores As New Comp.GerFornecedores
        Dim vCodServFiscal As New Repositorio.CodigoServicoFiscal
        Dim vBoGerCodServResult As New GerCodigoServicos
        Dim vDepartamento As New Departamentos
        ' Starts as an empty entity and is only loaded when the company exists and there is no
        ' measurement code. The supplier and fiscal-service link check further down runs only when
        ' this lookup actually returned rows.
        Dim vFornecedor As New Pessoas
        Dim vBoGerPessoas As New GerPessoas

        Try
            ' Starts as success. Each failed check appends a message and sets this flag to False,
            ' so one call can report several problems together.
            vResultValidacao.Sucesso = True

            ' Document-type whitelist, skipped entirely when permitirProcessoIntegracaoFolha is
            ' True. For example, type 5 fails with the flag False and passes this check with the
            ' flag True. This is the first possible message, so assigning Mensagem directly
            ' overwrites nothing.
            If Not permitirProcessoIntegracaoFolha AndAlso Not {1, 2, 10, 11, 13, 27, 28, 7, 26}.Contains(processo.Dados_proc.TipoDoc_Proc) Then
                vResultValidacao.Mensagem = "Só é permitido a integração de processo de pagamento para os tipos de documento: 1 - Processo de pagamento, 2 - Compra rápida, 7 - Medição, 10 - Acompanhamento de entrega s/ estoque, 11 - Compra de patrimônio, 13 - Adiantamento de caixa de obra, 26 - Acompanhamento de entrega ordem de serviço ,  27 - Distribuição de lucro/dividendos e 28 - Venda de carteira."
                vResultValidacao.Sucesso = False
            End If

            'Consulto se a empresa existe pela chave se inserida.
            If vBoGerEmpresas.ConsultarEmpresaChave(processo.Dados_proc.Empresa_proc).RowCount = 0 Then
                vResultValidacao.AddMensagem("Código da empresa <" & CStr(processo.Dados_proc.Empresa_proc) & "> não foi encontrado no cadastro de empresas.")
                vResultValidacao.Sucesso = False

            Else
                ' The work and supplier lookups sit inside the company-found branch because both
                ' are keyed by the company code.
                If vBoGerObras.ConsultarObraChave(processo.Dados_proc.Empresa_proc, processo.Dados_proc.Obra_Proc).RowCount = 0 Then
                    vResultValidacao.AddMensagem("A obra não está cadastrada. Verifique a <" & CStr(processo.Dados_proc.Empresa_proc) & "> e obra <" & processo.Dados_proc.Obra_Proc & "> informada.")
                    vResultValidacao.Sucesso = False
                End If

                ' The supplier is only looked up when CodMed_Proc is 0. For measurement processes
                ' vFornecedor stays empty, which also disables the fiscal-service link check
                ' below.
                If processo.Dados_proc.CodMed_Proc = 0 Then
                    vFornecedor = vBoGerFornecedores.ConsultarFornecedorProcPagamento(CStr(processo.Dados_proc.Empresa_proc), processo.Dados_proc.CodForn_Proc)
                    If vFornecedor.RowCount.Equals(0) Then
                        vResultValidacao.AddMensagem("Fornecedor <" & CStr(processo.Dados_proc.CodForn_Proc) & "> não cadastrado, inativo ou não qualificado. Verifique")
                        vResultValidacao.Sucesso = False
                    End If
                End If

            End If

            'Consulto se tem usuário informado
            If Not String.IsNullOrEmpty(usuario) Then
                'Consulto se o usuário está cadastrado.
                If vBoGerUsuarios.ConsultarUsuarioPorChave(usuario).RowCount = 0 Then
                    vResultValidacao.AddMensagem("Usuário <" & usuario & "> não cadastrado.")
                    vResultValidacao.Sucesso = False
                End If
            Else
                vResultValidacao.AddMensagem("Deve ser informado o usuário para geração do processo de pagamento.")
                vResultValidacao.Sucesso = False
            End If

            'Tem pelo menos 1 itm na coleção e se possuem o mesmo tipo.
            If processo.ListaItensProcesso.Count = 0 Then
                vResultValidacao.AddMensagem("Informe os itens do processo de pagamento.")
                vResultValidacao.Sucesso = False

            ElseIf processo.ListaItensProcesso.Count > 0 Then

                ' The first item's type becomes the reference type for the whole process.
                vTipoItem = CType(processo.ListaItensProcesso.Item(0).tipoItem, enmTipoItem)
                ' Cash advance (type 13) is exempt from the same-type rule. It is limited to a
                ' single item just below, so the rule would have nothing to compare there.
                If Not processo.Dados_proc.TipoDoc_Proc = 13 Then
                    If processo.ListaItensProcesso.Where(Function(Itens As ItensProcessoPagamento) Itens.tipoItem <> CInt(vTipoItem)).Count > 0 Then
                        vResultValidacao.AddMensagem("Os itens do processo devem ser todos do mesmo tipo <0 - Insumos gerais, 1 - Insumos planejados ou 2 - Composições gerais>.")
                        vResultValidacao.Sucesso = False
                    End If
                End If

                If processo.Dados_proc.TipoDoc_Proc = 13 AndAlso processo.ListaItensProcesso.Count > 1 Then
                    vResultValidacao.AddMensagem("Não é permitido inserir mais de 1(um) item para processo de pagamento do tipo de documento <13 - Adiantamento de caixa de obra>.")
                    vResultValidacao.Sucesso = False
                End If

            End If

            ' A null NumCsf_ProcPar column is read as 0 before conversion, so a missing code
            ' behaves like "no fiscal service code" in the checks that follow.
            Dim numCsf As Integer = CInt(MetodosGerais.Dbl(If(processo.DadosProcParam.IsColumnNull("NumCsf_ProcPar"), 0, processo.DadosProcParam.GetValueColumn("NumCsf_ProcPar"))))
            ' The supplier must be linked to the fiscal service code only when the supplier was
            ' loaded, the items are compositions and a positive code was given.
            If Not vFornecedor.RowCount.Equals(0) And vTipoItem.Equals(enmTipoItem.composicaoGeral) And numCsf > 0 Then

                'Validar vínculo do código de serviço fiscal com o fornecedor.
                If vBoGerCodServResult.ConsultarPessoaServicoFiscalPorChave(vFornecedor.Cod_pes, numCsf).RowCount.Equals(0) Then
                    vResultValidacao.AddMensagem(String.Format("O fornecedor {0} - {1} não possui vínculo com código de serviço fiscal <{2}>.", vFornecedor.Cod_pes, vBoGerPessoas.ConsultarDescricaoPessoa(vFornecedor.Cod_pes), numCsf))
                    vResultValidacao.Sucesso = False
                End If

            End If

            'Existem itens com o mesmo código?
            Dim vItensCodigoIgualAgrupado = processo.ListaItensProcesso.GroupBy(Function(x) x.Itens_proc.CodInsProc_Item.ToUpper) _
                                            .Select(Function(y) New With {Key .Count = y.Count, Key .CodInsProc_Item = y.First.Itens_proc.CodInsProc_Item}).ToList()
            ' Item codes are grouped case-insensitively, but the message shows the first item's
            ' own spelling. For example, codes "ab1", "AB1" and "X" give one group of two and one
            ' of one, so the result is "ab1". An empty result means there are no duplicates.
            Dim vItensCodigoIgual As Object = String.Join(", ", vItensCodigoIgualAgrupado.FindAll(Function(w) w.Count > 1).Select(Function(k) k.CodInsProc_Item).ToList.ToArray)

            If Not String.IsNullOrEmpty(vItensCodigoIgual) Then
                vResultValidacao.AddMensagem("O processo não pode conter itens com código duplicado. Verifique os itens <" & vItensCodigoIgual & ">.")
                vResultValidacao.Sucesso = False
            End If

            'Tem pelo menos 1 parcela nas coleções.
            If processo.ListaParcProc.Count = 0 Then
                vResultValidacao.AddMensagem("Nenhuma parcela informada para o processo de pagamento.")
                vResultValidacao.Sucesso = False
            End If

            ' A cash advance (type 13) may carry neither discounts nor surcharges, nor linked
            ' invoices (next check).
            If processo.listaAcrescDesc.Count > 0 And processo.Dados_proc.TipoDoc_Proc = 13 Then
                vResultValidacao.AddMensagem("Não é permitido desconto/acréscimo para processo de pagamento do tipo de documento <13 - Adiantamento de caixa de obra>.")
                vResultValidacao.Sucesso = False
            End If

            If processo.listaNotFiscProc.Count > 0 And processo.Dados_proc.TipoDoc_Proc = 13 Then
                vResultValidacao.AddMensagem("Não é permitido vincular nota fiscal em processo de pagamento do tipo de documento <13 - Adiantamento de caixa de obra>.")
                vResultValidacao.Sucesso = False
            End If

            ' First gate. Everything after this point depends on a non-empty item list, the
            ' reference item type and the header lookups, so any failure so far is returned here.
            If Not vResultValidacao.Sucesso Then
                Return vResultValidacao
            End If

            ' No message has been recorded when execution reaches this point, so these early
            ' returns can assign Mensagem instead of appending. A patrimony purchase (type 11)
            ' requires general-input items (type 0).
            If vTipoItem <> 0 And processo.Dados_proc.TipoDoc_Proc = 11 Then
                vResultValidacao.Mensagem = "Quando o tipo de documento do processo for <11 - Compra de patrimônio> os itens do processo devem ser do tipo <0 - Insumos gerais>."
                vResultValidacao.Sucesso = False
                Return vResultValidacao
            End If

            'Validação do serviço fiscal mediante a regra:
            If processo.Dados_proc.TipoDoc_Proc <> 7 Then
                'Os itens de Insumos gerais e os itens de Insumos planejados não poderão ter serviço vinculados.
                If vTipoItem <> GerValidacoesProcessoPagamento.enmTipoItem.composicaoGeral And
                Not processo.DadosProcParam.IsColumnNull("NumCsf_ProcPar") AndAlso processo.DadosProcParam.NumCsf_ProcPar > 0 Then
                    vResultValidacao.Mensagem = "Os itens do processo devem ser do tipo <2 - Composição> quando for informado o código do serviço fiscal para o processo."
                    vResultValidacao.Sucesso = False
                    Return vResultValidacao
                ElseIf Not processo.Dados_proc.TipoDoc_Proc = 7 And vTipoItem = GerValidacoesProcessoPagamento.enmTipoItem.composicaoGeral _
                And (processo.DadosProcParam.IsColumnNull("NumCsf_ProcPar") OrElse processo.DadosProcParam.NumCsf_ProcPar = 0) Then
                    vResultValidacao.Mensagem = "Os itens do processo são do tipo <2 - Composição>, portanto deve ser informado o código do serviço fiscal para o processo."
                    vResultValidacao.Sucesso = False
                    Return vResultValidacao
                ElseIf vTipoItem = GerValidacoesProcessoPagamento.enmTipoItem.composicaoGeral _
                And Not processo.DadosProcParam.IsColumnNull("NumCsf_ProcPar") AndAlso processo.DadosProcParam.NumCsf_ProcPar > 0 Then

                    Dim vCsf = New Repositorio.CodigoServicoFiscal
                    vCsf.LoadByPrimaryKey(processo.DadosProcParam.NumCsf_ProcPar)
                    If vCsf.RowCount = 0 Then
                        vResultValidacao.Mensagem = "O código do serviço fiscal <" & processo.DadosProcParam.NumCsf_ProcPar & "> não está cadastrado."
                        vResultValidacao.Sucesso = False
                        Return vResultValidacao
                    End If
                End If
            End If

            ' The department is optional and is validated only when a code is given. AtInat_Cad =
            ' 1 is treated as inactive.
            If Not String.IsNullOrEmpty(processo.DadosProcParam.CodDepartamento_ProcPar) Then
                vDepartamento = New Departamentos
                vDepartamento.LoadByPrimaryKey(processo.DadosProcParam.CodDepartamento_ProcPar)

                If vDepartamento.RowCount = 0 Then
                    vResultValidacao.AddMensagem("O departamento <" & processo.DadosProcParam.CodDepartamento_ProcPar & "> não está cadastrado.")
                    vResultValidacao.Sucesso = False
                ElseIf vDepartamento.AtInat_Cad = 1 Then
                    vResultValidacao.AddMensagem("O departamento <" & processo.DadosProcParam.CodDepartamento_ProcPar & "> está inativo.")
                    vResultValidacao.Sucesso = False
                End If

            End If

            ' From here on, each helper result is reset, computed and merged. Its message is
            ' appended and the main flag is cleared, but validation continues.
            vResultTemp = Nothing
            vResultTemp = ValidarValoresDescontoParcela(processo.ListaParcProc, processo.listaAcrescDesc, processo.Dados_proc.User_Proc)
            If Not vResultTemp.Sucesso Then
                vResultValidacao.AddMensagem(vResultTemp.Mensagem)
                vResultValidacao.Sucesso = False
            End If

            ' Installment validation is skipped when the process comes from a purchase requisition
            ' (numRequisicaoCompra not 0).
            If processo.numRequisicaoCompra = 0 Then
                vResultTemp = Nothing
                vResultTemp = Me.ValidacoesParcelasProcessoPagamentoAPI(processo.ListaParcProc,
                                                                    processo.Dados_proc.TipoDoc_Proc,
                                                                    processo.Dados_proc.Empresa_proc,
                                                                    processo.Dados_proc.Obra_Proc,
                                                                    processo.Dados_proc.User_Proc)
                If Not vResultTemp.Sucesso Then
                    vResultValidacao.AddMensagem(vResultTemp.Mensagem)
                    vResultValidacao.Sucesso = False
                End If
            End If

            vResultTemp = Nothing
            ' Checks the installments against the accounting cash closing.
            vResultTemp = Me.ValidarFechouCaixaContabil(processo.ListaParcProc)
            If Not vResultTemp.Sucesso Then
                vResultValidacao.AddMensagem(vResultTemp.Mensagem)
                vResultValidacao.Sucesso = False
            End If

            'Valida alçadas do usuário para todo o processo de pagamento
            If processo.Dados_proc.CodMed_Proc = 0 Then
                vResultTemp = Nothing
                vResultTemp = ValidarAlcadaTotalProcesso(processo.Dados_proc.Empresa_proc, processo.Dados_proc.Obra_Proc, processo.ListaParcProc, usuario)
                If Not vResultTemp.Sucesso Then
                    vResultValidacao.AddMensagem(vResultTemp.Mensagem)
                    vResultValidacao.Sucesso = False
                End If
            End If

            'Valida itens do processo
            vResultTemp = Nothing
            ' Chooses the item validation by the reference type. Compositions also receive the
            ' fiscal service code (0 when null) and a flag that is True only when there is no
            ' measurement code. Any other type value becomes a failed result with an explanatory
            ' message.
            Select Case vTipoItem
                Case enmTipoItem.insumoGeral
                    vResultTemp = Me.ValidacoesInsumosGeraisProcessoPagamentoAPI(processo.ListaItensProcesso,
                                                                              processo.DadosProcParam.CasaDecQtde_ProcPar,
                                                                              processo.DadosProcParam.CasaDecPreco_ProcPar,
                                                                              processo.Dados_proc.TipoDoc_Proc)
                Case enmTipoItem.insumoPlanejado
                    vResultTemp = Me.ValidacoesInsumosPlanejadosProcessoPagamentoAPI(processo.ListaItensProcesso,
                                                                              processo.DadosProcParam.CasaDecQtde_ProcPar,
                                                                              processo.DadosProcParam.CasaDecPreco_ProcPar)
                Case enmTipoItem.composicaoGeral
                    vResultTemp = Me.ValidacoesComposicaoProcessoPagamentoAPI(processo.ListaItensProcesso,
                                                                              processo.DadosProcParam.CasaDecQtde_ProcPar,
                                                                              processo.DadosProcParam.CasaDecPreco_ProcPar,
                                                                              If(processo.DadosProcParam.IsColumnNull("NumCsf_ProcPar"), 0, processo.DadosProcParam.NumCsf_ProcPar),
                                                                              If(processo.Dados_proc.CodMed_Proc = 0, True, False)
                                                                             )
                Case Else
                    vResultTemp = New ResultadoExecucao
                    vResultTemp.Mensagem = "Tipo de item <" & CStr(CInt(vTipoItem)) & "> inválido. Os itens do processo devem ser do tipo <0 - Insumos gerais, 1 - Insumos planejados ou 2 - Composições gerais>."
                    vResultTemp.Sucesso = False
            End Select
            If Not vResultTemp.Sucesso Then
                vResultValidacao.AddMensagem(vResultTemp.Mensagem)
                vResultValidacao.Sucesso = False
            End If

            ' When the caller supplies no budget-use mode, it is derived here: Indefinido without
            ' a purchase requisition, RequisicaoCompra with one.
            If Not newTipoUsoPlanObra.HasValue Then
                newTipoUsoPlanObra = If(processo.numRequisicaoCompra = 0, SiPendenteValidacao.EnUtilizacaoVerba.Indefinido, SiPendenteValidacao.EnUtilizacaoVerba.RequisicaoCompra)
            End If

            'Valida vínculos de todos os itens
            vResultTemp = Nothing
            ' The contract comes from the first advance when advances exist, and otherwise from
            ' the process header. The caller's ByRef oSiPendValidacao is passed on to the link
            ' validation.
            vResultTemp = Me.ValidacoesVinculosProcessoPagamentoAPI(processo.ListaItensProcesso,
                                                                    processo.DadosProcParam.CasaDecQtde_ProcPar,
                                                                    processo.DadosProcParam.CasaDecPreco_ProcPar,
                                                                    processo.Dados_proc.TipoDoc_Proc,
                                                                    contratoVinculadoItem,
                                                                    If(processo.listaAdiantamento.Count <> 0, processo.listaAdiantamento.First.Contrato_AdCont, processo.Dados_proc.Contrato_Proc),
                                                                    usuario,
                                                                    oSiPendValidacao,
                                                                    CInt(newTipoUsoPlanObra.Value),
                                                                    processo.Dados_proc.CodMed_Proc)
            If Not vResultTemp.Sucesso Then
                vResultValidacao.AddMensagem(vResultTemp.Mensagem)
                vResultValidacao.Sucesso = False
            End If

            ' Second gate. Physical control, replanning, accounting history and tax checks only
            ' run when everything so far has passed.
            If Not vResultValidacao.Sucesso Then
                Return vResultValidacao
            End If

            ' Physical control is validated by default. It is skipped only when the process has
            ' advances and the work's budget record exists with ConsumirSaldoListaFatDireto_obrOrc
            ' off. If there is no budget record, the check still runs.
            Dim validaControleFisico As Boolean = True
            If processo.listaAdiantamento.Count <> 0 Then
                Dim obraOrc = vBoGerObras.ConsultarObraOrcamentoPorChave(processo.Dados_proc.Empresa_proc, processo.Dados_proc.Obra_Proc)
                If obraOrc.RowCount <> 0 AndAlso Not obraOrc.ConsumirSaldoListaFatDireto_obrOrc Then
                    validaControleFisico = False
                End If
            End If


            If validaControleFisico Then
                'Valida o controle físico do item do processo
                vResultTemp = Nothing
                vResultTemp = ValidarControleFisicoProcIntegrar(processo.ListaItensProcesso, "", False)
                If Not vResultTemp.Sucesso Then
                    vResultValidacao.AddMensagem(vResultTemp.Mensagem)
                    vResultValidacao.Sucesso = False
                End If
            End If

            'Valida o replanejamento da verba do insumo/serviço fiscal do fornecedor
            vResultTemp = Nothing
            vResultTemp = ValidarReplanejamento(processo)
            If Not vResultTemp.Sucesso Then
                vResultValidacao.AddMensagem(vResultTemp.Mensagem)
                vResultValidacao.Sucesso = False
            End If

            vResultTemp = Nothing
            ' On failure, a lead-in sentence is appended before the helper's own message.
            vResultTemp = ValidarHistoricoContabil(processo.ListaParcProc, processo.Dados_proc.TipoDoc_Proc, Nothing)
            If Not vResultTemp.Sucesso Then
                vResultValidacao.AddMensagem("Verifique a seguinte validação para o processo de pagamento: ")
                vResultValidacao.AddMensagem(vResultTemp.Mensagem)
                vResultValidacao.Sucesso = False
            End If

            ' This test uses EnObrItemTipoInsumoComp.Composicao, not enmTipoItem. Any composition
            ' item triggers the NF service-code consistency check, and also the retention
            ' parameter check when the document type is not 7.
            If processo.ListaItensProcesso.Where(Function(comp As ItensProcessoPagamento) comp.tipoItem = EnObrItemTipoInsumoComp.Composicao).Count > 0 Then
                If Not processo.Dados_proc.TipoDoc_Proc = 7 Then 'para medição não valido o servico fiscal pois pode ser diferente por item do processo
                    vResultTemp = Nothing
                    vResultTemp = ValidarParamRetencaoImpostoFornecedor(processo)
                    If Not vResultTemp.Sucesso Then
                        vResultValidacao.AddMensagem(vResultTemp.Mensagem)
                        vResultValidacao.Sucesso = False
                    End If
                End If

                vResultTemp = Nothing
                vResultTemp = ValidarConsistenciaCodServicoNFComProcesso(processo)
                If Not vResultTemp.Sucesso Then
                    vResultValidacao.AddMensagem(vResultTemp.Mensagem)
                    vResultValidacao.Sucesso = False
                End If
            End If

            ' Linked-process discounts are allowed only for document types 1 and 7. Every other
            ' type fails outright. For 1 and 7, every discount/surcharge value on installment 1 is
            ' subtracted from that installment's value and the result is rounded to two places.
            ' For example, 1000.00 with entries 100 and 50.555 gives 849.445 before rounding.
            If processo.ListaProcessoVinculado.Count > 0 Then
                If {1, 7}.Contains(processo.Dados_proc.TipoDoc_Proc) Then
                    Dim parcela = processo.ListaParcProc.Find(Function(x) x.NumParc_Proc = 1).ValorParc_Proc
                    Dim desconto = processo.listaAcrescDesc.FindAll(Function(x) x.NumParc_acd = 1).Sum(Function(x) x.Valor_acd)

                    vResultTemp = ValidarDescontoVinculado(processo.ListaProcessoVinculado, usuario.ToUpper, MetodosGerais.ArredN(parcela - desconto, 2))
                    If Not vResultTemp.Sucesso Then
                        ' Adds a spacer entry before the linked-discount message when earlier
                        ' messages exist.
                        If vResultValidacao.Mensagem.Length > 0 Then vResultValidacao.AddMensagem(" ")
                        vResultValidacao.AddMensagem(vResultTemp.Mensagem)
                        vResultValidacao.Sucesso = False
                    End If
                Else
                    'Caso o processo integre tipos que passe por Acompanhamento de entrega não é permitido o desconto vinculado
                    vResultValidacao.AddMensagem("Este processo irá passar pelo Acompanhamento de Entrega, portanto, retire os descontos do tipo vinculado.")
                    vResultValidacao.Sucesso = False

                End If
            End If

            ' Reaching this line does not mean success. The flag may have been cleared by the
            ' checks after the second gate.
            Return vResultValidacao

        Catch ex As Exception
            ' The exception is rethrown with its original stack, so callers receive exceptions
            ' rather than a failed ResultadoExecucao.
            Throw
        End Try

    End Function

#End Region

End Class
