' GravarInsumosGeral validates a batch of InsumosGeralModelo items for an API caller and then
' writes them to InsumosGeral and InsumosSGQ. It checks the caller's permission and reads two
' configuration values. It then loads existing codes, units, users and categories into shared
' fields that the validation calls read, and collects per-item and list-level validation messages.
' Next it merges each model into the row already stored for its code, and queues updated rows, new
' rows and SQL commands in DataTables and a command batch. The order matters: the temp tables are
' created before the loops, the command batch runs before the bulk inserts, and each temp table is
' applied to its real table before being dropped.
Imports System.Runtime.InteropServices
Imports System.Text
Imports Talledex.UAU.Comp
Imports Talledex.UAU.Repositorio

Partial Public Class AtualizacaoInsumosEmLote

#Region "Métodos Públicos - Para consumos via API"

    ''' <summary>
    ''' Generic parameter types such as List(Of T) cannot be exposed through COM, so this method is
    ''' hidden from COM clients.
    ''' </summary>
    <ComVisible(False)>
    Public Function GravarInsumosGeral(listInsumosGeralModelo As List(Of InsumosGeralModelo), usuario As String) As ResultadoExecucao

        ' Reused by every validation call, so it only carries the latest outcome until it is
        ' rebuilt from _mensagensValidacao at the end.
        Dim _resultado As New ResultadoExecucao
        Dim _mensagensValidacao As New StringBuilder
        Dim _listCodInsumos As New List(Of InsumosGeralModelo)
        ' Holds the InsumosGeral rows already stored for the validated codes, not a DataTable.
        Dim _dtInsumoGeral As New List(Of InsumosGeralInfo)()
        Dim _listInsumosSGQInsert As New List(Of InsumosSGQInfo)()
        Dim _listInsumosSGQAlt As New List(Of InsumosSGQInfo)()
        Dim _insumoModelo As InsumosGeralModelo = New InsumosGeralModelo()
        Dim _iAcao As Integer = 0
        Dim _validadosOk As Boolean
        Dim _configUAU As New Comp.GerConfiguracoesUAU
        Dim _gerarTransacaoMaterial As Boolean
        Dim _mensagens As New StringBuilder
        Dim _insumosSGQ As New InsumosSGQInfo
        ' Number of decimal places used to round each item's price.
        Dim _decPrecoUni As Integer
        Dim _helperDataSet As New DataSetConverter
        ' Collects the commands queued by AtualizarPrecoEUnidadeDosInsumosVinculadosEmComposicoes
        ' so they run in one ExecutarComandos call.
        Dim _comandosSQLNoQuery As New ComandosSQLNoQuery

        Try
            _comandosSQLNoQuery.TamanhoMaximoComandos = 50000

            ' These are instance fields, so they are cleared to keep messages from an earlier call
            ' on the same object out of this one.
            mensagemLogEventos.Clear()
            mensagemGeral.Clear()
            _dtInsumoGeral.Clear()

            Using _permissoes As New GerPermissoes
                ' Checked before any query runs. Without change permission on OBINSGER, the
                ' permission message is returned and nothing is read or written.
                Dim _validacaoPermissao As Comp.Seguranca.ValidadePermissao = _permissoes.UsuarioPossuiPermissao(usuario, "OBINSGER", EnumPermissaoUAU.Alteracao)

                If Not _validacaoPermissao.TemPermissao Then
                    _resultado.Mensagem = _validacaoPermissao.MensValidacao.ToString
                    Return _resultado
                End If
            End Using


            ' Reads the first row of the configuration dataset. If the key has no row, Rows(0)
            ' throws and the exception is rethrown by the Catch.
            _decPrecoUni = _configUAU.ConsultarConfigGeraisPorChave("ConfGeral", "WPreUnitCasasDec").GetDataSet.Tables(0).Rows(0).Item("Valor_cfg")
            ' True only when the stored value equals "Sim" exactly. When true, the propagation of
            ' price and unit changes to compositions further down is skipped.
            _gerarTransacaoMaterial = (_configUAU.ConsultarConfigGerais("ConfGeral", "wcontunidprecocompgeral", "-1").Equals("Sim"))

            ' This is a deferred LINQ query, so each lookup below enumerates the input list again.
            ' The codes are cleaned as ValidarDadosInsumosGeral cleans them, so these lookups hold the codes it checks.
            Dim _codigosInsumos = listInsumosGeralModelo.Select(Function(i) MetodosGerais.TrocarCaracteresEspeciais(Replace(i.codigo, " ", "")))

            Dim _gerComposicoes As New GerComposicoes
            Dim _gerInsumosGeral As New GerInsumosGeral
            Dim _gerUnidade As New GerUnidade
            Dim _gerUsuario As New GerUsuarios
            Dim _gerCategoria As New GerCategorias

            _EventosAcoesValue.onExecutarAcao("Iniciando consultas para validação")

            ' These lookups fill shared fields that ValidarDadosInsumosGeral reads, so they must
            ' run before the validation loop.
            composicoesExistentes = _gerComposicoes.ConsultarCodigosExistentes(_codigosInsumos)
            insumosExistentes = _gerInsumosGeral.ConsultarCodigosExistentes(_codigosInsumos)

            ' Units are flattened from every item's unidadesInsumo list and deduplicated before
            ' the query.
            unidadesExistentes = _gerUnidade.ConsultarEntidadesExistentes(
                                                 listInsumosGeralModelo.SelectMany(Function(i) i.unidadesInsumo.Select(Function(u) u.unidade)).Distinct.ToList)

            usuariosExistentes = _gerUsuario.ConsultarEntidadesExistentes(listInsumosGeralModelo.Select(Function(i) i.usuario))
            categoriasDeInsumosExistentes = _gerCategoria.ConsultarEntidadesExistentes(listInsumosGeralModelo.Select(Function(i) i.categoriaIns))

            '---------- Validação: Validando os críterios obrigatórios e dados dos insumos --------

            Dim tamanhoListagem = listInsumosGeralModelo.Count
            ' Progress is reported about every tenth of the list. With 25 items, Floor(2.5) = 2,
            ' so reports come at 2, 4, …, 24 and at 25. With fewer than 10 items, Max keeps the
            ' step at 1 so the Mod never divides by zero.
            Dim incrementoQuantidade = Math.Max(1, CInt(Math.Floor(tamanhoListagem / 10)))

            _EventosAcoesValue.onExecutarAcao("Validando dados dos insumos gerais informados na planilha")

            For Each _itemInsumoGeral As InsumosGeralModelo In listInsumosGeralModelo

                _iAcao += 1

                If _iAcao Mod incrementoQuantidade = 0 OrElse _iAcao = tamanhoListagem Then
                    _EventosAcoesValue.onExecutarAcao("Realizando as validações para os insumos", _iAcao, listInsumosGeralModelo.Count)
                End If

                ' A failing item adds its code and description as a header plus its messages. The
                ' loop goes on, so the errors of all items are gathered in one pass.
                _resultado = ValidarDadosInsumosGeral(_itemInsumoGeral)
                If Not _resultado.Sucesso Then
                    _mensagensValidacao.AppendLine(String.Format("Insumo {0} - {1}", _itemInsumoGeral.codigo, _itemInsumoGeral.descricao))
                    _mensagensValidacao.AppendLine(_resultado.Mensagem)
                    _mensagensValidacao.AppendLine("")
                End If

                ' Runs for every item with a price, including items that failed validation. With 2
                ' decimal places, 0.125 becomes 0.13 because midpoints round away from zero.
                If Not IsNothing(_itemInsumoGeral.preco) Then
                    _itemInsumoGeral.preco = Comp.MetodosGerais.Round(_itemInsumoGeral.preco, _decPrecoUni, MidpointRounding.AwayFromZero)
                End If

            Next

            _EventosAcoesValue.onExecutarAcao("Valida questões de consistência das informações dentro da própria lista, como códigos informados duplicados, informações que entram em conflito consigo mesmas, etc")

            ' Only items flagged validado take part in the checks across the list, such as
            ' duplicate codes.
            _resultado = ValidarDadosInsumosConsiderandoALista(listInsumosGeralModelo.FindAll(Function(x) x.validado))
            If Not _resultado.Sucesso Then
                _mensagensValidacao.AppendLine(_resultado.Mensagem)
            End If

            ' The composition permission is checked only when some item changes compositions.
            If ExisteAlteracaoComposicao(listInsumosGeralModelo) Then
                _resultado = ValidarPermissaoComposicao(usuario)
                If Not _resultado.Sucesso Then
                    _mensagensValidacao.AppendLine("As alterações dos insumos nas composições não puderam ser realizadas, verifique o motivo abaixo:")
                    _mensagensValidacao.AppendLine("")
                    _mensagensValidacao.AppendLine(_resultado.Mensagem)
                End If
            End If

            ' Takes only the last assigned result: the composition permission result if it was
            ' checked, otherwise the list-level result. Per-item failures do not affect it, and it
            ' only gates the composition substitution in the loop below.
            _validadosOk = _resultado.Sucesso

            ' The validated codes are sent as one comma-joined string. This list drives the update
            ' loop, so only codes already stored are updated there.
            _dtInsumoGeral = _gerInsumosGeral.ConsultarInsumosGeralUnidadePadraoPorChaves(String.Join(",", listInsumosGeralModelo.FindAll(Function(x) x.validado).Select(Function(x) x.codigo).Distinct().ToArray())).GetToList(Of InsumosGeralInfo)()
            ' SGQ rows already stored for the validated codes. Their codes later decide whether an
            ' SGQ row is updated (1) or inserted (0).
            _listInsumosSGQInsert = _gerInsumosGeral.ConsultarInsumosSGQPorChaves(String.Join(",", listInsumosGeralModelo.FindAll(Function(x) x.validado).Select(Function(x) x.codigo).ToArray())).GetToList(Of InsumosSGQInfo)()
            ' SGQ rows for the codes found in InsumosGeral, indexed below for merging.
            _listInsumosSGQAlt = _gerInsumosGeral.ConsultarInsumosSGQPorChaves(String.Join(",", _dtInsumoGeral.Select(Function(i) i.Cod_ins))).GetToList(Of InsumosSGQInfo)()

            '---------- fim:  Validação: Validando os críterios obrigatórios e dados dos insumos --------

            ' Atualiza novos itens e alterando os dados dos insumos gerais

            _EventosAcoesValue.onExecutarAcao("Efetivando as atualizações nos insumos")

            _iAcao = 0

            ' Inserir tables receive new rows that go straight into the real tables. Alterar
            ' tables receive changed rows that go into temp tables and are applied afterwards.
            _dtInserirInsumosGeral = _helperDataSet.CriarDataTableVazio(GetType(InsumosGeralInfo))
            _dtAlterarInsumosGeral = _helperDataSet.CriarDataTableVazio(GetType(InsumosGeralInfo))
            _dtInserirInsumosSGQ = _helperDataSet.CriarDataTableVazio(GetType(InsumosSGQInfo))
            _dtAlterarInsumosSGQ = _helperDataSet.CriarDataTableVazio(GetType(InsumosSGQInfo))

            ' The temp tables must exist before the bulk inserts into _tabTempInsumosGeral and
            ' _tabTempInsumosSGQ.
            CriarTabTempAuxInsumosGeral()
            CriarTabTempAuxInsumosSGQ()

            tamanhoListagem = _dtInsumoGeral.Count
            ' Progress for the second loop is based on the number of stored rows, not the input
            ' size.
            incrementoQuantidade = Math.Max(1, CInt(Math.Floor(tamanhoListagem / 10)))

            ' Converte para um dicionário e remove duplicatas
            Dim _listagemHash As Dictionary(Of String, InsumosGeralModelo) = listInsumosGeralModelo _
                .GroupBy(Function(x) x.codigo.Trim.ToUpper()) _
                .ToDictionary(Function(g) g.Key, Function(g) g.First())

            Dim hashGERInsumosSgq As Dictionary(Of String, InsumosSGQInfo) = _listInsumosSGQAlt _
                .GroupBy(Function(x) x.CodInsumo_ins.Trim.ToUpper()) _
                .ToDictionary(Function(g) g.Key, Function(g) g.First())

            ' Consulta os insumos SGQ de uma única vez
            Dim listCodsToQuery = New HashSet(Of String)(_listInsumosSGQInsert.Select(Function(x) x.CodInsumo_ins.ToUpper()))

            ' Armazena o resultado da operação de persistir, para poder então de uma vez só jogar 
            ' no banco todas as alterações, gerando transações tais quais
            camposAlteradosTupla = New List(Of (campo As String, valor As String, codigoComposicao As String, codigoInsumo As String))

            _EventosAcoesValue.onExecutarAcao("Persistindo os dados nas listas")

            For Each _itemInsumoGeral As InsumosGeralInfo In _dtInsumoGeral

                _iAcao += 1

                Dim _coInsGeral = _itemInsumoGeral.Cod_ins.ToUpper()

                If _iAcao Mod incrementoQuantidade = 0 OrElse _iAcao = tamanhoListagem Then
                    _EventosAcoesValue.onExecutarAcao("Efetivando as atualizações para os insumos", _iAcao, tamanhoListagem)
                End If

                ' Picks the input model whose code matches this stored row.
                _listagemHash.TryGetValue(_coInsGeral, _insumoModelo)

                Dim _existeNaBase = listCodsToQuery.Contains(_coInsGeral)

                ' Copies the model's values onto the stored row, so unchanged columns keep their
                ' stored values.
                _itemInsumoGeral = RetornarInfoInsumosGeral(_insumoModelo, _itemInsumoGeral)

                ' se não está já na base de dados, então tanto faz por construção, porque é jogado aqui para inserir um novo registro, diferente de "se estiver na base de dados", 
                ' quando a validação já garantiu que tem um e só um
                _insumosSGQ = New InsumosSGQInfo() With {.CodInsumo_ins = _itemInsumoGeral.Cod_ins}
                ' TryGetValue sets this to Nothing on a miss, so _insumosSGQ stays the row above,
                ' with only its code, when no SGQ row exists for the code.
                Dim insumosSGQEncontrado As New InsumosSGQInfo()
                hashGERInsumosSgq.TryGetValue(_coInsGeral, insumosSGQEncontrado)

                If insumosSGQEncontrado IsNot Nothing Then
                    _insumosSGQ = insumosSGQEncontrado
                End If

                ' Merges the model into the stored SGQ row, or into the code-only row when none
                ' was found.
                _insumosSGQ = RetornarInfoInsumosSGQ(_insumoModelo, _insumosSGQ)

                ' When patrimonio is changed to 0, the three code columns are set to null and both
                ' indicators to 0.
                If _insumoModelo.Alterar("patrimonio") Then
                    If _insumoModelo.patrimonio = 0 Then
                        _itemInsumoGeral.SetColumnNull("CodGrupo_Ins")
                        _itemInsumoGeral.SetColumnNull("CodDeprec_ins")
                        _itemInsumoGeral.SetColumnNull("CodMarcPat_Ins")

                        _itemInsumoGeral.PorServ_Ins = 0
                        _itemInsumoGeral.IndUtilizacaoBem_ins = 0
                    End If
                End If

                ' Only changed items get a new change date and are queued. The last argument is 1
                ' when an SGQ row already exists for the code, for example a code returned at 119,
                ' and 0 otherwise.
                If _insumoModelo.alterado Then
                    _itemInsumoGeral.DataAlt_ins = Now.Date
                    AtualizarInsumosGeral(_itemInsumoGeral)
                    AtualizarInsumosSQG(_insumosSGQ, _itemInsumoGeral.Cod_ins, If(_listInsumosSGQInsert.FindIndex(Function(x) x.CodInsumo_ins = _itemInsumoGeral.Cod_ins) = -1, 0, 1))
                End If

                ' Substitution in specific compositions runs only when _validadosOk holds and a
                ' composition list was given.
                If _validadosOk Then
                    If _insumoModelo.Alterar("codigoInsumoSubstituirNasComposicoes") AndAlso Not IsNothing(_insumoModelo.composicoesSubstituir) Then
                        SubstituirInsumoNasComposicoesEspecificas(_insumoModelo)
                    End If
                End If

                If _insumoModelo.Alterar("unidade") Then
                    AtualizarUnidade(_insumoModelo)
                End If

                If Not _gerarTransacaoMaterial Then
                    If _insumoModelo.Alterar("unidade") OrElse _insumoModelo.Alterar("preco") Then
                        ' The commands are only queued here. They run all at once in
                        ' ExecutarComandos after the loops.
                        AtualizarPrecoEUnidadeDosInsumosVinculadosEmComposicoes(_itemInsumoGeral, _insumoModelo.Alterar("unidade"), _insumoModelo.Alterar("preco"), _comandosSQLNoQuery)
                    End If
                End If

                ' Informative messages are reported only if the whole run ends without validation
                ' errors.
                _mensagens.Append(ValidarDadosApenasInformativosAlteracaoInsumo(_itemInsumoGeral))

            Next

            ' A validated item whose code is marked and not registered is new. It gets a row for
            ' the bulk insert and its SGQ row.
            For Each _insumoNovo As InsumosGeralModelo In _listagemHash.Values.Where(Function(x) x.validado AndAlso x.Alterar("codigo") AndAlso Not insumosExistentes.Contains(x.codigo))
                ' Built from the model alone. Null columns are skipped, so those cells keep the
                ' DataRow default of DBNull.
                Dim _infoNovo As InsumosGeralInfo = RetornarInfoInsumosGeral(_insumoNovo)
                Dim _drNovo As DataRow = CriarDataTableInsumosGeralRow(_dtInserirInsumosGeral)
                For Each _coluna As DataColumn In _dtInserirInsumosGeral.Columns
                    If Not _infoNovo.IsColumnNull(_coluna.ColumnName) Then _drNovo(_coluna.ColumnName) = _infoNovo.GetValueColumn(_coluna.ColumnName)
                Next
                _dtInserirInsumosGeral.Rows.Add(_drNovo)
                ' 0 marks that no SGQ row exists yet, since the code is new.
                AtualizarInsumosSQG(RetornarInfoInsumosSGQ(_insumoNovo, New InsumosSGQInfo() With {.CodInsumo_ins = _infoNovo.Cod_ins}), _infoNovo.Cod_ins, 0)
            Next

            FlushInsumosGeral()

            ' Passes the progress events on to the command batch before it runs.
            _comandosSQLNoQuery.EventosAcoesValue = EventosAcoesValue

            ' The queued composition commands run here, before any bulk write and before the
            ' events are inserted.
            _comandosSQLNoQuery.ExecutarComandos("Atualização de Insumos", True, Nothing)

            _EventosAcoesValue.onExecutarAcao("Inserindo eventos")
            InserirEventos(usuario)

            _EventosAcoesValue.onExecutarAcao("Persistindo os dados no banco")

            Dim bulkApi As New UAUBulkApi("")

            ' New rows go directly into InsumosGeral. Changed rows go into the temp table and are
            ' applied at 260.
            bulkApi.BulkInsert(_dtInserirInsumosGeral, "InsumosGeral", Nothing, Nothing, True)
            bulkApi.BulkInsert(_dtAlterarInsumosGeral, _tabTempInsumosGeral, Nothing, Nothing, True)

            ' On error it returns at once. The command batch and events have already run, the SGQ
            ' writes are skipped and the temp tables are not dropped.
            If Not IsNothing(bulkApi.ErrosOcorridos) AndAlso bulkApi.ErrosOcorridos.Count > 0 Then
                _resultado.Sucesso = False
                _resultado.Mensagem = bulkApi.ErrosOcorridos.ToString
                Return _resultado
            End If

            ' Applies the temp table's rows to InsumosGeral, then drops the temp table.
            AtualizarDadosInsumosGeralPelaTemp(_tabTempInsumosGeral, "InsumosGeral")
            ExcluirTabTempAuxInsumosGeral()

            ' Same two-step write for InsumosSGQ: inserts go direct, changes go through the temp
            ' table.
            bulkApi.BulkInsert(_dtInserirInsumosSGQ, "InsumosSGQ", Nothing, Nothing, True)
            bulkApi.BulkInsert(_dtAlterarInsumosSGQ, _tabTempInsumosSGQ, Nothing, Nothing, True)

            If Not IsNothing(bulkApi.ErrosOcorridos) AndAlso bulkApi.ErrosOcorridos.Count > 0 Then
                _resultado.Sucesso = False
                _resultado.Mensagem = bulkApi.ErrosOcorridos.ToString
                Return _resultado
            End If

            AtualizarDadosInsumosSGQPelaTemp(_tabTempInsumosSGQ)
            ExcluirTabTempAuxInsumosSGQ()

            _resultado.LimparMensagem()
            _resultado.Mensagem = _mensagensValidacao.ToString
            ' The writes above have already run whatever the validation messages say. Success here
            ' just means no validation message was collected.
            _resultado.Sucesso = _resultado.Mensagem.Trim = ""

            _EventosAcoesValue.onExecutarAcao("Finalizando")

            ' Informative notes are added only on success, and they change the result type to
            ' Informativa.
            If _resultado.Sucesso AndAlso _mensagens.Length > 0 Then
                _resultado.AddMensagem("As alterações foram efetivadas com sucesso, no entanto há detalhes sobre as alterações que é necessário estar ciente.")
                _resultado.AddMensagem("Segue as validações de caráter informativo:")
                _resultado.AddMensagem(" ")
                _resultado.AddMensagem(_mensagens.ToString())
                _resultado.Tipo = ResultadoExecucao.TipoMensagemResultadoExecucao.Informativa
            End If

            Return _resultado


        Catch ex As Exception
            ' A bare Throw rethrows the exception with its original stack trace.
            Throw
        End Try
    End Function
#End Region

End Class
