' Imports sales from a spreadsheet, optionally together with a people file and a boleto file, and
' hands XML sales files to a separate importer. Importar reads each sheet into import tables,
' reserves sale numbers in NumControl, turns every row into a sale object and validates them all,
' writing nothing if any inconsistency exists. Writing then runs in two passes: each sale is saved
' in its own transaction and the SQL it returns is parked in the session table #INSERTSIMPORTACAO,
' then those statements run along with comments, parcel log corrections and cession history.
' Boletos are matched to the collected receivable parcels and saved last.
Imports UAUADODB
Imports Talledex.UAU.Comp
Imports Talledex.UAU.Comp.GerVenda
Imports Talledex.UAU.Comp.ImportaDados
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Helpers.Extensoes
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.Vendas.DTOs
Imports Talledex.UAU.Vendas.Gerenciadores
Imports Talledex.UAU.Vendas.Validacoes


Namespace Importacao
Partial Public Class ImportacaoVenda

    ''' <summary>
    ''' Returns True only when every stage ends with no inconsistency. Early failures return False;
    ''' where EncerrarLeituraDaPlanilha is used, the sheet recordset is also closed and the import
    ''' tables dropped. Any exception rolls back the thread transaction, undoes a NumControl
    ''' reservation, drops the import tables and is rethrown.
    ''' </summary>
    Public Function Importar(dto As DTOImportacaoVenda, MotivoStatus As Comp.GerVenda.EnumMensagemStatusUnidade) As Boolean

        Dim chave As String
        ' Holds the text "-1" and is passed unchanged to every GravarVenda call below.
        Dim IDRegCRC As String = CStr(-1)
        Dim Rst As New Recordset
        Dim RstCrc As New Recordset
        Dim rstInserts As New Recordset
        Dim RstLoop As New Recordset
        Dim transMgr As TransactionMgr
        Dim Venda1 As ObjetosDeNegocio.Venda.Venda
        Dim _gerVenda As New Gerenciadores.GerVenda
        Dim _vendas As New List(Of ObjetosDeNegocio.Venda.Venda)
        Dim listaVendasCD As List(Of ObjetosDeNegocio.Venda.Venda)
        Dim _gerBoleto As New GerBoleto
        Dim _listaBoletos As New List(Of ObjetosDeNegocio.Boleto.Boleto)
        Dim cliente As Integer = 0
        Dim contador As Integer = 0
        Dim RsTemp As DataTable
        Dim sql As String = String.Empty
        Dim _tipoGerenciamentoNumControlSendoUsado As EnumTipoGerenciamentoNumControl = EnumTipoGerenciamentoNumControl.PorEmpresaEObra
        Dim _ordenacaoPlanVendas As String = String.Empty
        Dim ultimoVendaCadastradaNaTabelaOriginal As Integer = 0
        Dim totalVendasValidadas As Integer = 0
        ' Maps the 1-based position of a row in the sorted Vendas sheet to its original and new
        ' numbers. It is filled only when sales are renumbered and read back by that same position
        ' in the main loop.
        Dim chavesDasVendas As New Dictionary(Of Integer, DTOChaveVendaAImportar)
        Dim empresa As Short = 0
        Dim obra As String = String.Empty
        Dim max As Integer = 0
        Dim _validacoesDaVenda As New ValidacoesDaVenda
        Dim ultimoVendaCadastradaNoUAU As Integer = 0
        ' Set once a NumControl counter has been raised, so the failure paths know they must call
        ' ResetaNumControl.
        Dim reservouNumeroControleParaImportacao As Boolean = False
        Dim _gerenciaVenda As New Comp.GerVenda
        Dim numeroVendaOrig As Integer = 0
        Dim listaDePV_NEGExcel As New List(Of PlanVenInfo)
        Dim _listaParcelasAReceberDasVendas As New List(Of DTOChaveParcela)
        Dim listaDasVendasParaGravacao As New List(Of ObjetosDeNegocio.Venda.Venda)
        ' Starts as an empty array and grows by one per row in the main loop, so index i holds the
        ' sheet number of listaDasVendasParaGravacao(i).
        Dim listaDeAntigosNumerosDasVendas(-1) As Integer
        Dim _listaDoHistoricoRealizado As New List(Of String)
        Dim rstInsertsTemp As New Recordset
        ' Transaction manager of the current thread. Every Begin, Commit and Rollback below goes
        ' through it, including the one in the outer Catch.
        transMgr = Talledex.UAU.DAL.TransactionMgr.ThreadTransactionMgr


        Try
            ' Both lists are cleared first so this call reports only its own messages. The final
            ' return value depends on _inconsistencias being empty.
            _inconsistencias.Clear()

            _logImportacao.Clear()

            If Not ValidarArquivoImportacaoVendas(dto.CaminhoArquivoVenda) Then Return False

            'verifica a extensão do arquivo para saber se é xml
            If Not IsNothing(dto.CaminhoArquivoVenda) Then

                ' Only the extension decides the route. A .xml sales file goes to
                ' ImportarVendasXML, and the spreadsheet path below is never reached.
                Dim extension As String = StringHelpers.CustomToLower(System.IO.Path.GetExtension(dto.CaminhoArquivoVenda))

                If extension = ".xml" Then

                    Return ImportarVendasXML(dto, MotivoStatus)

                End If
            Else
                ' The XML importer is also called when there is no sales file. From here on,
                ' dto.CaminhoArquivoVenda is therefore set and is not a .xml file.
                Return ImportarVendasXML(dto, MotivoStatus)
            End If

            'logo, não é arquivo XML... chama a "rotina antiga" de importação de vendas....

            If Not IsNothing(dto.CaminhoArquivoVenda) Then

                ' Loads the expected sheet layout, honouring dto.UtilizarCapsDoArquivo, before the
                ' structure check runs.
                CarregarEstruturaDoArquivoExcelDeImportacaoDeVendas(dto.UtilizarCapsDoArquivo)

            End If

            If Not IsNothing(dto.CaminhoArquivoVenda) Then
                _logImportacao.Add(DateTime.Now.ToString("dd/MM/yyyy HH:mm:ss") & " - Validando estrutura do arquivo de importação de Vendas...")
            End If

            ' Each of these three checks ends the import with False before anything is read or
            ' written.
            If Not ValidarEstruturaDoArquivoExcelDeImportacaoDeVendas(dto.CaminhoArquivoVenda) Then Return False
            If Not ValidarArquivoXMLImportacaoBoletos(dto.CaminhoArquivoBoleto) Then Return False
            If Not ValidarArquivoXMLImportacaoPessoas(dto.CaminhoArquivoPessoa) Then Return False

            Dim numeroVendaAntiga As Integer


            '1 - Importar as pessoas
            If Not IsNothing(dto.CaminhoArquivoPessoa) Then

                Dim gerImpPessoas As New GerPessoasImpDados

                If Not IsNothing(dto.CaminhoArquivoPessoa) Then
                    _logImportacao.Add(DateTime.Now.ToString("dd/MM/yyyy HH:mm:ss") & " - Importando arquivo de pessoas...")
                End If

                ' The people importer returns the text OK on success. Any other text is kept as
                ' the inconsistency detail, and the check on _inconsistencias further down stops
                ' the sales import before any number is reserved.
                Dim retorno As String = gerImpPessoas.ImportarPessoasParaUau(dto.UsuarioDaImportacao, dto.CaminhoArquivoPessoa)

                If retorno.Equals("OK") Then

                    _logImportacao.Add("Pessoas importadas com sucesso!")

                Else

                    _inconsistencias.Add("================= Arquivo selecionado não contém informações de pessoas válido ======")
                    _inconsistencias.Add(retorno)
                    _inconsistencias.Add("==============================================================================")

                End If
            End If

            '2 - Importar os boletos antes
            'junto com as vendas, pois caso nao haja a numeração
            'das vendas personalizável,
            'necessita-se pegar o próximo número (último + 1)
            If Not IsNothing(dto.CaminhoArquivoBoleto) Then

                If Not IsNothing(dto.CaminhoArquivoBoleto) Then
                    _logImportacao.Add(DateTime.Now.ToString("dd/MM/yyyy HH:mm:ss") & " - Importando arquivo de boletos...")
                End If

                ' Boletos are only read and validated here. They are saved at the very end, after
                ' the sales, once the final sale numbers and parcels are known.
                _listaBoletos = LerArquivoBoleto(dto.CaminhoArquivoBoleto)

                If Not _gerBoleto.ValidarListaDeBoletos(_listaBoletos) Then

                    ' A blank line separates this block from earlier messages when there are any.
                    If _inconsistencias.Count > 0 Then _inconsistencias.Add(String.Empty)
                    _inconsistencias.Add("================= Inconsistências boletos validações diversas ================")

                    _inconsistencias.AddRange(_gerBoleto.Inconsistencias)

                    _inconsistencias.Add("==============================================================================")

                End If

            End If

            '3 - Preparar as vendas

            If Not IsNothing(dto.CaminhoArquivoVenda) Then

                'início do processo de preparação das vendas
                'leitura do arquivo XSLX (.XLS)
                _tipoGerenciamentoNumControlSendoUsado = RetonarTipoGerenciamentoNumControl()

                ' The sort order decides the order in which new numbers are handed out. It must
                ' match the order used when the keys are built and when the main loop counts rows.
                ' With per company and site numbering, rows of the same pair come out together.
                If _tipoGerenciamentoNumControlSendoUsado = EnumTipoGerenciamentoNumControl.PorEmpresaEObra Then


                    _ordenacaoPlanVendas = " ORDER BY Empresa_ven ASC, Obra_Ven ASC, Data_Ven ASC, Num_Ven ASC"
                Else
                    _ordenacaoPlanVendas = " ORDER BY Data_Ven ASC, Num_Ven ASC"
                End If

                _logImportacao.Add(DateTime.Now.ToString("dd/MM/yyyy HH:mm:ss") & " - Lendo dados das vendas...")

                Dim sysInfo As SystemInformation
                Dim dadosExcel As DataSet

                ' Without the driver, the whole workbook is loaded into a DataSet and written to
                ' import tables tied to a fresh GUID with its hyphens removed.
                If dto.ImportarExcelSemDriver Then

                    sysInfo = New SystemInformation()

                    guidTabela = Replace(sysInfo.GetGuid, "-", "")

                    dadosExcel = MetodosGerais.OpenExcelAllToDataTable(dto.CaminhoArquivoVenda, "", -1)

                    ' If writing those tables fails, they are dropped, guidTabela is emptied and
                    ' the flag is turned off, so the driver-based sheet reading below runs
                    ' instead.
                    If Not GravarDataSetTabelasImportacao(dadosExcel, guidTabela) Then

                        ApagarTabelasImportacao(dto.ImportarExcelSemDriver)

                        guidTabela = ""

                        dto.ImportarExcelSemDriver = False

                    End If

                End If

                '1. Cabeçalho das vendas: numero, data, corretor, tipo, cliente, empresa, obra
                If dto.ImportarExcelSemDriver = False Then

                    ' Each sheet is read through the driver and persisted to an import table. The
                    ' Vendas sheet comes first because Rst is opened on it next.
                    If Me.ExtrairEPersistirDadosDaPlanilhaExcel(PLAN_VENDAS, dto.CaminhoArquivoVenda) = False Then

                        _inconsistencias.Add(String.Format("Não foi possível realizar a leitura e persistência dos dados da planilha [{0}].", PLAN_VENDAS))

                        Return False

                    End If

                End If

                ' A static cursor makes RecordCount reliable and lets the recordset be walked
                ' again with MoveLast and MoveFirst.
                Rst.Open(String.Format("SELECT * FROM {0} {1}", TabelaImportacao(PLAN_VENDAS), _ordenacaoPlanVendas), UAUADODBUtil.Cnuau, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic)

                If Rst.RecordCount = 0 Then
                    _inconsistencias.Add("Não foi encontrado nenhum registro de vendas na planilha 'Vendas'.")

                    ' EncerrarLeituraDaPlanilha closes Rst, drops the import tables and returns
                    ' False.
                    Return EncerrarLeituraDaPlanilha(Rst, dto.ImportarExcelSemDriver)
                End If

                ' On the no-driver path these sheets are not read again here; only the tables
                ' written from the DataSet are used.
                If dto.ImportarExcelSemDriver = False Then

                    'Contas a Receber
                    'Decidi forçar inicialmente
                    _logImportacao.Add(DateTime.Now.ToString("dd/MM/yyyy HH:mm:ss") & " - Lendo dados de Contas a Receber...")

                    ' Every sheet read that fails ends the import the same way, with Rst closed
                    ' and the import tables dropped.
                    If ExtrairEPersistirDadosDaPlanilhaExcel(PLAN_CONTASRECEBER, dto.CaminhoArquivoVenda) = False Then

                        Return EncerrarLeituraDaPlanilha(Rst, dto.ImportarExcelSemDriver)

                    End If

                    'Itens da Venda - TABELA VenProdutos
                    _logImportacao.Add(DateTime.Now.ToString("dd/MM/yyyy HH:mm:ss") & " - Lendo dados de Itens da Venda...")

                    If Me.ExtrairEPersistirDadosDaPlanilhaExcel(PLAN_ITENSVENDA, dto.CaminhoArquivoVenda) = False Then

                        Return EncerrarLeituraDaPlanilha(Rst, dto.ImportarExcelSemDriver)

                    End If

                    _logImportacao.Add(DateTime.Now.ToString("dd/MM/yyyy HH:mm:ss") & " - Lendo dados de Itens da Venda...")

                    If Me.ExtrairEPersistirDadosDaPlanilhaExcel(PLAN_PLANOINDEXADOR, dto.CaminhoArquivoVenda) = False Then

                        Return EncerrarLeituraDaPlanilha(Rst, dto.ImportarExcelSemDriver)

                    End If

                    _logImportacao.Add(DateTime.Now.ToString("dd/MM/yyyy HH:mm:ss") & " - Lendo dados de Plano Indexador...")

                    If Me.ExtrairEPersistirDadosDaPlanilhaExcel(PLAN_VENDACLIENTES, dto.CaminhoArquivoVenda) = False Then

                        Return EncerrarLeituraDaPlanilha(Rst, dto.ImportarExcelSemDriver)

                    End If


                    _logImportacao.Add(DateTime.Now.ToString("dd/MM/yyyy HH:mm:ss") & " - Lendo dados de Parcelas Recebidas...")

                    'Parcelas Recebidas
                    'Decidi forçar inicialmente
                    If Me.ExtrairEPersistirDadosDaPlanilhaExcel(PLAN_RECEBIDAS, dto.CaminhoArquivoVenda) = False Then

                        Return EncerrarLeituraDaPlanilha(Rst, dto.ImportarExcelSemDriver)

                    End If

                    _logImportacao.Add(DateTime.Now.ToString("dd/MM/yyyy HH:mm:ss") & " - Lendo dados de Recebimentos de Parcelas...")

                    'Recebimentos de Parcelas
                    'Decidi forçar inicialmente
                    If Me.ExtrairEPersistirDadosDaPlanilhaExcel(PLAN_RECEBIMENTOS, dto.CaminhoArquivoVenda) = False Then

                        Return EncerrarLeituraDaPlanilha(Rst, dto.ImportarExcelSemDriver)

                    End If


                    'Comentários (cabecalho)
                    _logImportacao.Add(DateTime.Now.ToString("dd/MM/yyyy HH:mm:ss") & " - Lendo dados de Comentários das Vendas...")

                    If Me.ExtrairEPersistirDadosDaPlanilhaExcel(PLAN_COMENTARIOS, dto.CaminhoArquivoVenda) = False Then

                        Return EncerrarLeituraDaPlanilha(Rst, dto.ImportarExcelSemDriver)

                    End If

                    'Controle de Comissão 
                    _logImportacao.Add(DateTime.Now.ToString("dd/MM/yyyy HH:mm:ss") & " - Lendo dados de Controle de Comissão...")

                    If Me.ExtrairEPersistirDadosDaPlanilhaExcel(PLAN_CONTROLECOMISSAO, dto.CaminhoArquivoVenda) = False Then

                        Return EncerrarLeituraDaPlanilha(Rst, dto.ImportarExcelSemDriver)

                    End If


                    'Seguros da Venda
                    _logImportacao.Add(DateTime.Now.ToString("dd/MM/yyyy HH:mm:ss") & " - Lendo dados de Seguros da Venda...")

                    If Me.ExtrairEPersistirDadosDaPlanilhaExcel(PLAN_VENDASSEGURO, dto.CaminhoArquivoVenda) = False Then

                        Return EncerrarLeituraDaPlanilha(Rst, dto.ImportarExcelSemDriver)

                    End If


                    'Impostos (VendaImposto)
                    _logImportacao.Add(DateTime.Now.ToString("dd/MM/yyyy HH:mm:ss") & " - Lendo dados de Impostos da Venda...")

                    If Me.ExtrairEPersistirDadosDaPlanilhaExcel(PLAN_VENDAIMPOSTO, dto.CaminhoArquivoVenda) = False Then

                        Return EncerrarLeituraDaPlanilha(Rst, dto.ImportarExcelSemDriver)

                    End If


                    'Descontos da venda (foram sub-divididas por tipo)
                    _logImportacao.Add(DateTime.Now.ToString("dd/MM/yyyy HH:mm:ss") & " - Lendo dados de Desconto Condicional...")

                    If Me.ExtrairEPersistirDadosDaPlanilhaExcel(PLAN_DESCONTOCONDICIONALVINCULADO, dto.CaminhoArquivoVenda) = False Then

                        Return EncerrarLeituraDaPlanilha(Rst, dto.ImportarExcelSemDriver)

                    End If

                    _logImportacao.Add(DateTime.Now.ToString("dd/MM/yyyy HH:mm:ss") & " - Lendo dados de Desconto de Custas...")

                    If Me.ExtrairEPersistirDadosDaPlanilhaExcel(PLAN_DESCONTOCUSTAS, dto.CaminhoArquivoVenda) = False Then

                        Return EncerrarLeituraDaPlanilha(Rst, dto.ImportarExcelSemDriver)

                    End If

                    _logImportacao.Add(DateTime.Now.ToString("dd/MM/yyyy HH:mm:ss") & " - Lendo dados de Desconto de Impostos...")

                    If Me.ExtrairEPersistirDadosDaPlanilhaExcel(PLAN_VENDADESCONTOIMPOSTO, dto.CaminhoArquivoVenda) = False Then

                        Return EncerrarLeituraDaPlanilha(Rst, dto.ImportarExcelSemDriver)

                    End If


                    'Vendas Vinculadas
                    _logImportacao.Add(DateTime.Now.ToString("dd/MM/yyyy HH:mm:ss") & " - Lendo dados de Vendas Vinculadas...")

                    If Me.ExtrairEPersistirDadosDaPlanilhaExcel(PLAN_VENDASVINCULO, dto.CaminhoArquivoVenda) = False Then

                        Return EncerrarLeituraDaPlanilha(Rst, dto.ImportarExcelSemDriver)

                    End If

                    'Vendas Fianças
                    _logImportacao.Add(DateTime.Now.ToString("dd/MM/yyyy HH:mm:ss") & " - Lendo dados de Vendas Fianças...")

                    If Me.ExtrairEPersistirDadosDaPlanilhaExcel(PLAN_VENDASFIANCAS, dto.CaminhoArquivoVenda) = False Then

                        Return EncerrarLeituraDaPlanilha(Rst, dto.ImportarExcelSemDriver)

                    End If

                End If

                'parte inicial da validação do origem x destino de um registro no Excel
                'padrao UAU

                RsTemp = Me.ConverterRecordSetParaDataTable(Rst)

                ' Messages from people, boletos and sheet reading are all checked here. This
                ' happens before the temp table is made and before any number is reserved, so a
                ' faulty file leaves NumControl untouched.
                If _inconsistencias.Count > 0 Then
                    'retornar false
                    'para aguardar a correcao do arquivo e importar novamente
                    Return EncerrarLeituraDaPlanilha(Rst, dto.ImportarExcelSemDriver)
                End If


                ' #INSERTSIMPORTACAO is a session temp table on the shared connection. For each
                ' saved sale it holds the SQL returned by GravarVenda, plus the dates and new-sale
                ' link needed later. If the CREATE fails, the Catch empties the table instead, so
                ' no rows from an earlier run remain.
                Try
                    'tratar os dados da tabela TEMP
                    UAUADODBUtil.Cnuau.Execute("CREATE TABLE #INSERTSIMPORTACAO (Empresa SMALLINT, Obra VARCHAR(5) NOT NULL, NumVenda INT NOT NULL, NumVendaOrig INT NOT NULL, InstrucaoSQL TEXT NOT NULL, DataCancelamento Date NULL, NumNovaVenda INT NULL, DataAssinatura Date NULL, DataCessao Date NULL )")

                Catch ex As Exception
                    UAUADODBUtil.Cnuau.Execute("DELETE FROM #INSERTSIMPORTACAO")

                End Try

                _logImportacao.Add(String.Format("{0} - Iniciando validações das vendas...", DateTime.Now.ToString("dd/MM/yyyy HH:mm:ss")))

                rstInserts.Open("#INSERTSIMPORTACAO", UAUADODBUtil.Cnuau, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockOptimistic)

                If Rst.EOF = False Then

                    ' RecordCount of the static cursor is the number of sales in the sheet. The
                    ' general numbering uses it as the size of the block to reserve.
                    totalVendasValidadas = Rst.RecordCount

                    If _tipoGerenciamentoNumControlSendoUsado = EnumTipoGerenciamentoNumControl.PorEmpresaEObra Then

                        ' One pass per distinct company and site works out the highest number the
                        ' import will need there and raises that pair's NumControl counter.
                        RstCrc.Open(String.Format("SELECT DISTINCT Empresa_Ven, Obra_Ven FROM {0} ORDER BY Empresa_Ven ASC, Obra_Ven ASC", TabelaImportacao(PLAN_VENDAS)), UAUADODBUtil.Cnuau, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly)

                        Do While Not RstCrc.EOF

                            ' Short.Parse throws if Empresa_Ven is not a whole number in range,
                            ' and that exception lands in the outer Catch.
                            empresa = Short.Parse(RstCrc.Fields("Empresa_Ven").Value)

                            obra = CStr(RstCrc.Fields("Obra_Ven").Value)

                            ultimoVendaCadastradaNoUAU = RetornarUltimoNumeroVenda(empresa, obra)

                            If dto.AlterarNumeracaoDasVendas Then

                                ' Renumbering reserves a block after the last existing number. For
                                ' example, with 120 as the last sale and 5 rows for the pair, max
                                ' is 125.
                                max = ultimoVendaCadastradaNoUAU + RetornarQuantidadeVendasAImportarEmpresaObra(empresa, obra)

                            Else

                                ' When sheet numbers are kept, only the highest sheet number of
                                ' the pair is checked. If it already exists, counters raised for
                                ' earlier pairs are reset and the import stops.
                                max = Me.RetonarMaiorNumeroVendaTabelaTemporaria(empresa, obra)

                                If _validacoesDaVenda.ExisteNumeroDaVenda(empresa, obra, max) Then

                                    _inconsistencias.Add("Planilha: Vendas - A venda de número " & max & " da Empresa " & empresa.ToString & " da obra " & obra & ", já existe na base de dados. Verifique.")

                                    If reservouNumeroControleParaImportacao Then ResetaNumControl(_tipoGerenciamentoNumControlSendoUsado)

                                    Return False

                                End If

                            End If

                            'preparar o proximo intervalo "max" para gravacao do controle de numeracao personalizado
                            'ajuste do numero de controle para permitir a gravação da próxima venda a ser cadastrada no sistema

                            Try

                                ' The counter is only ever raised. A max that is not above the
                                ' current last number leaves NumControl as it is.
                                If max > ultimoVendaCadastradaNoUAU Then

                                    ' The key joins the company, the word VENDAS and the site with
                                    ' hyphens. Single quotes in the site are doubled so the SQL
                                    ' literal stays intact.
                                    UAUADODBUtil.Cnuau.Execute("UPDATE NumControl SET UltimoNum_Nc = " & max & " WHERE Chave_Nc = '" & empresa & "-VENDAS-" & Replace(obra, "'", "''") & "'")

                                    reservouNumeroControleParaImportacao = True

                                End If

                            Catch

                                _inconsistencias.Add("Ocorreu um erro ao reservar o número da venda.")

                                'retornar
                                'para aguardar a correcao do arquivo e importar novamente
                                Return False

                            End Try
                            RstCrc.MoveNext()
                        Loop
                        RstCrc.Close()

                        If dto.AlterarNumeracaoDasVendas Then

                            empresa = 0
                            obra = ""
                            contador = 0
                            ' A second pass, in the same sort order, hands out consecutive new
                            ' numbers within each pair.
                            RstCrc.Open(String.Format("SELECT Empresa_Ven, Obra_Ven, Num_Ven FROM {0} {1} ", TabelaImportacao(PLAN_VENDAS), _ordenacaoPlanVendas), UAUADODBUtil.Cnuau, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly)

                            Do While Not RstCrc.EOF
                                contador = contador + 1
                                ' A change of company, or of site (compared case-insensitively),
                                ' restarts counting from what RetornarUltimoNumeroVenda returns
                                ' for the new pair. The initial values 0 and "" force that lookup
                                ' on the first row.
                                If String.Compare(empresa.ToString, RstCrc.Fields("Empresa_Ven").Value) <> 0 OrElse String.Compare(obra.ToString, RstCrc.Fields("Obra_Ven").Value, True) <> 0 Then
                                    empresa = Short.Parse(RstCrc.Fields("Empresa_Ven").Value)
                                    obra = CStr(RstCrc.Fields("Obra_Ven").Value)
                                    max = RetornarUltimoNumeroVenda(empresa, obra)
                                End If
                                max = max + 1
                                ' Each key pairs the row's original company, site and number with
                                ' its new number. The dictionary key is the row position, so
                                ' contador must count rows exactly as the main loop does.
                                chavesDasVendas.Add(contador, New DTOChaveVendaAImportar(RstCrc.Fields("Empresa_Ven").Value, RstCrc.Fields("Obra_Ven").Value, RstCrc.Fields("Num_Ven").Value, max))
                                RstCrc.MoveNext()
                            Loop
                            RstCrc.Close()
                        End If


                    Else

                        ' In general numbering, the reservation starts from Num_Ven of the last
                        ' row in date order, or from the last system number when renumbering.
                        Rst.MoveLast()

                        ultimoVendaCadastradaNaTabelaOriginal = Rst.Fields("Num_Ven").Value

                        ' Fetched before NumControl is raised, so the comparison below uses the
                        ' general number as it stood before this import.
                        ultimoVendaCadastradaNoUAU = RetornarUltimoNumeroVendaGeral()

                        If dto.AlterarNumeracaoDasVendas Then

                            ' Renumbering reserves one number per row. With 300 as the last
                            ' general number and 10 rows, the counter goes to 310 and the rows get
                            ' 301 to 310 in date order.
                            ultimoVendaCadastradaNaTabelaOriginal = ultimoVendaCadastradaNoUAU + totalVendasValidadas

                            contador = 0
                            RstCrc.Open(String.Format("SELECT Empresa_Ven, Obra_Ven, Num_Ven FROM {0} {1} ", TabelaImportacao(PLAN_VENDAS), _ordenacaoPlanVendas), UAUADODBUtil.Cnuau, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly)

                            Do While Not RstCrc.EOF
                                contador = contador + 1
                                max = ultimoVendaCadastradaNoUAU + contador
                                chavesDasVendas.Add(contador, New DTOChaveVendaAImportar(RstCrc.Fields("Empresa_Ven").Value, RstCrc.Fields("Obra_Ven").Value, RstCrc.Fields("Num_Ven").Value, max))
                                RstCrc.MoveNext()
                            Loop
                            RstCrc.Close()
                        End If

                        Try
                            'ajuste do numero de controle para permitir a gravação da próxima 
                            'venda a ser cadastrada no sistema

                            If ultimoVendaCadastradaNaTabelaOriginal > ultimoVendaCadastradaNoUAU Then
                                ' The counter is raised only when the reserved value is above the
                                ' current last number. The key NUMVENGERAL is shared by all
                                ' companies and sites.
                                UAUADODBUtil.Cnuau.Execute("UPDATE NumControl SET UltimoNum_Nc = " & ultimoVendaCadastradaNaTabelaOriginal & " WHERE Chave_Nc = 'NUMVENGERAL'")
                                reservouNumeroControleParaImportacao = True
                            End If

                        Catch

                            _inconsistencias.Add("Ocorreu um erro ao reservar o número da venda.")

                            'retornar
                            'para aguardar a correcao do arquivo e importar novamente
                            Return False

                        End Try

                    End If
                End If

                ' Rewinds to the first row, which is needed after MoveLast in the general branch.
                ' contador restarts so it lines up with the keys in chavesDasVendas.
                Rst.MoveFirst()
                contador = 0

                'altera a numeracao das vendas dos boletos pois a numeracao das vendas
                'já foi recalculada
                If _listaBoletos IsNot Nothing AndAlso _listaBoletos.Count > 0 AndAlso dto.AlterarNumeracaoDasVendas Then
                    ' Boletos carry the sheet numbers, so they are moved to the new numbers before
                    ' their parcels are matched.
                    AtualizarNumerosDasVendasNosBoletos(_listaBoletos, chavesDasVendas)
                End If


                ' Built once and passed to every per-sale translation below.
                listaDePV_NEGExcel = PreencherListaDeVpsNegativasExcel()
                rstInserts.Close()

                ' Cession validation needs every sale at once. So all rows are first translated
                ' into a separate list, with the last argument False, and each sale is checked
                ' against the whole list. These objects still carry the sheet numbers and are
                ' dropped afterwards.
                If dto.ImportarCessaoDireito Then

                    listaVendasCD = New List(Of ObjetosDeNegocio.Venda.Venda)
                    Do While Not Rst.EOF

                        Venda1 = PreencherUmRegistroDaVenda(Rst)

                        ' A blank or non-numeric Cliente_Ven gives client 0.
                        If Not Integer.TryParse(Rst.Fields("Cliente_Ven").Value, cliente) Then
                            cliente = 0
                        End If

                        TraduzirDoExcelEPopularObjetosNegocioDeUmaVenda(Venda1, dto, cliente, RsTemp, _listaBoletos, listaDePV_NEGExcel, False)

                        listaVendasCD.Add(Venda1)

                        Rst.MoveNext()

                    Loop

                    ' Messages from all cession checks are gathered first and then added as one
                    ' block.
                    _inconsistenciasVenda.Clear()

                    For Each v As ObjetosDeNegocio.Venda.Venda In listaVendasCD

                        _inconsistenciasVenda.AddRange(_validacoesDaVenda.VendaCessaoDireitoEstaValida(v, listaVendasCD))

                    Next

                    If _inconsistenciasVenda.Count > 0 Then
                        _inconsistencias.Add("========= Inconsistências de venda de cessão de direito")
                        _inconsistencias.AddRange(_inconsistenciasVenda)
                        _inconsistencias.Add("=====================================================")

                    End If

                    cliente = 0

                    listaVendasCD = Nothing

                    ' Rewinds Rst so the main loop below sees every row again.
                    Rst.MoveFirst()

                End If

                _validacoesDaVenda = Nothing

                Do While Not Rst.EOF

                    ' Cleared per row so the checks after the translation see only this sale's
                    ' messages.
                    _inconsistenciasVenda.Clear()

                    contador = contador + 1

                    Venda1 = PreencherUmRegistroDaVenda(Rst)

                    ' Usado para validar o Indexador do Financiamento x Plano Indexador
                    Venda1.OrigemImportacao = True

                    If Not Integer.TryParse(Rst.Fields("Cliente_Ven").Value, cliente) Then
                        cliente = 0
                    End If

                    TraduzirDoExcelEPopularObjetosNegocioDeUmaVenda(Venda1, dto, cliente, RsTemp, _listaBoletos, listaDePV_NEGExcel, True)

                    _vendas.Clear()
                    _vendas.Add(Venda1)

                    numeroVendaOrig = Venda1.Numero

                    ' Grows by one for every row, valid or not, which keeps the array aligned by
                    ' index with listaDasVendasParaGravacao.
                    ReDim Preserve listaDeAntigosNumerosDasVendas(UBound(listaDeAntigosNumerosDasVendas) + 1)

                    listaDeAntigosNumerosDasVendas(UBound(listaDeAntigosNumerosDasVendas)) = numeroVendaOrig

                    If _inconsistenciasVenda.Count > 0 Then
                        _inconsistencias.AddRange(_inconsistenciasVenda)
                    End If


                    ' Renumbering, parcel collection and VP definition run only for a sale that
                    ' translated without inconsistencies of its own.
                    If _inconsistenciasVenda.Count = 0 Then

                        If dto.AlterarNumeracaoDasVendas Then

                            ' contador is this row's 1-based position, the same key used when
                            ' chavesDasVendas was filled.
                            Venda1.Numero = chavesDasVendas.Item(contador).NovoNumVenda

                            If Venda1.VendaVinculada.Obra IsNot Nothing Then

                                ' A linked sale from the same file is moved to its new number too,
                                ' looked up by company, site and sheet number.
                                Venda1.VendaVinculada.Numero = RetornarNovoNumVenda(Venda1.VendaVinculada.Empresa, Venda1.VendaVinculada.Obra, Venda1.VendaVinculada.Numero, chavesDasVendas)

                            End If

                        End If

                        'atualizar os numeros de vendas dos boletos
                        'caso exista a "limpeza" das vendas e nova numeracao

                        If _listaBoletos IsNot Nothing AndAlso _listaBoletos.Count > 0 Then
                            ' Receivable parcels are collected under the final sale number, so
                            ' they can be matched with the boletos after all sales are saved.
                            _listaParcelasAReceberDasVendas.AddRange(_gerBoleto.PreencherParcelasAReceberDasVenda(Venda1.Empresa, Venda1.Obra, Venda1.Numero, Venda1.Parcelas))
                        End If

                        'preencher os DTOs das chaves, provisoes "auto", movimentacao financeira, etc, para 
                        'uma gravacao segura da venda, sem inconsistencias
                        Dim resposta As New List(Of PlanVenProdInfo)

                        resposta = _gerVenda.DefinaVPsDaVenda(Venda1, dto.UsuarioDaImportacao)

                        ' No answer, or fewer VPs than items, means some product has no VP, and
                        ' that blocks the whole import.
                        If resposta Is Nothing OrElse resposta.Count < Venda1.Itens.Count Then

                            _inconsistencias.Add("========= Inconsistências da venda: Empresa " & Venda1.Empresa & " Obra " & Venda1.Obra & " Venda " & Venda1.Numero & " =========")

                            _inconsistencias.Add("Não há VPs para todos os produtos da venda.")

                            _inconsistencias.Add("=====================================================")

                        End If

                    End If

                    ' Short and long term provisions are filled in only while no inconsistency
                    ' exists at all and the sale is in stock, and only when the value is still
                    ' zero. The listed status codes are passed to both calculations, with the sale
                    ' date as the reference.
                    If _inconsistencias.Count = 0 AndAlso Venda1.StatusVenda = EnumStatusVenda.EmEstoque Then

                        Dim status As String() = {"0", "1", "2", "A", "R"}

                        Dim dataProvisao As Date = Venda1.DataDaVenda

                        If Venda1.ValorProvisaoCurto = 0 OrElse Venda1.ValorProvisaoCurto = 0 Then
                            Venda1.ValorProvisaoCurto = _gerVenda.CalcularValorCurtoPrazo(Venda1.Parcelas, dataProvisao, status)
                        End If

                        If Venda1.ValorProvisaoLongo = 0 OrElse Venda1.ValorProvisaoLongo = 0 Then
                            Venda1.ValorProvisaoLongo = _gerVenda.CalcularValorLongoPrazo(Venda1.Parcelas, dataProvisao, status)
                        End If

                    End If

                    ' Every row is kept, valid or not, so indexes stay aligned with
                    ' listaDeAntigosNumerosDasVendas.
                    listaDasVendasParaGravacao.Add(Venda1)

                    ' When ValidarTamanhoListaInconsistencias returns False, the remaining rows
                    ' are not read.
                    If Not ValidarTamanhoListaInconsistencias() Then Exit Do

                    Rst.MoveNext()

                Loop

                'parte final da validação do origem x destino de um registro no Excel

                'fim do processo de preparação das vendas

                contador = 0

                ' RsTemp, the DataTable copy of the sales rows passed to every translation, is
                ' released once every sale is built.
                If Not IsNothing(RsTemp) Then
                    RsTemp.Clear()
                    RsTemp = Nothing
                End If

                ' Any inconsistency from any sale means no sale is written. Each prepared sale is
                ' passed back to VoltarStatusOriginalPersonalizacaoInterno and the reserved
                ' numbers are reset.
                If _inconsistencias.Count > 0 Then
                    _logImportacao.Add(DateTime.Now.ToString("dd/MM/yyyy HH:mm:ss") & " - Não foi possível realizar o processo de importação de vendas, verifique o log de inconsistências...")
                    _logImportacao.Add(DateTime.Now.ToString("dd/MM/yyyy HH:mm:ss") & " - Finalizado processo de importação de vendas...")

                    For Each v As ObjetosDeNegocio.Venda.Venda In listaDasVendasParaGravacao
                        _gerVenda.VoltarStatusOriginalPersonalizacaoInterno(v)
                    Next

                    If reservouNumeroControleParaImportacao Then ResetaNumControl(_tipoGerenciamentoNumControlSendoUsado)

                Else

                    _logImportacao.Add(DateTime.Now.ToString("dd/MM/yyyy HH:mm:ss") & " - Iniciando gravação das vendas...")

                    For Each v As ObjetosDeNegocio.Venda.Venda In listaDasVendasParaGravacao

                        _vendas.Clear()
                        _vendas.Add(v)

                        ' contador, reset to zero before this loop, indexes the parallel array of
                        ' sheet numbers.
                        numeroVendaOrig = listaDeAntigosNumerosDasVendas(contador)

                        sql = ""

                        ' Each sale gets its own transaction, so a failure rolls back only that
                        ' sale and the loop goes on with the next one.
                        transMgr.BeginTransaction()

                        ' sql is emptied before the call and is non-empty afterwards only when
                        ' GravarVenda returned statements to run in the second pass.
                        If _gerVenda.GravarVenda(_vendas, dto.UsuarioDaImportacao, IDRegCRC, MotivoStatus, sql, True) Then 'importar as vendas

                            ' Committed before the temp row is written, so a saved sale stays
                            ' saved even if a later step fails.
                            transMgr.CommitTransaction()

                            If sql.Length > 0 Then

                                ' The temp table is opened, given one row and closed again for
                                ' each sale that produced SQL.
                                rstInserts.Open("#INSERTSIMPORTACAO", UAUADODBUtil.Cnuau, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockOptimistic)
                                rstInserts.AddNew()

                                rstInserts.Fields("Empresa").Value = v.Empresa
                                rstInserts.Fields("Obra").Value = v.Obra
                                rstInserts.Fields("NumVenda").Value = v.Numero
                                rstInserts.Fields("NumVendaOrig").Value = numeroVendaOrig
                                rstInserts.Fields("InstrucaoSQL").Value = sql
                                rstInserts.Fields("DataCancelamento").Value = v.DataCancelamento

                                ' -1 marks a sale with no new-sale link, and later steps test for
                                ' it. With renumbering, an existing link is moved to the new
                                ' number of the target sale.
                                If v.Historico.NumNovaVenda Is Nothing Then
                                    v.Historico.NumNovaVenda = -1
                                ElseIf dto.AlterarNumeracaoDasVendas Then
                                    v.Historico.NumNovaVenda = RetornarNovoNumVenda(v.Empresa, v.Obra, v.Historico.NumNovaVenda.Value, chavesDasVendas)
                                End If

                                rstInserts.Fields("NumNovaVenda").Value = v.Historico.NumNovaVenda
                                rstInserts.Fields("DataAssinatura").Value = v.Historico.DataAssinatura
                                rstInserts.Fields("DataCessao").Value = v.DataCessaoDeDireito

                                rstInserts.Update()

                                rstInserts.Close()

                            End If

                        Else

                            ' The rollback leaves sales saved earlier in place. This sale's state
                            ' is restored and GravarVenda's messages are added, so the method will
                            ' end with False.
                            transMgr.RollbackTransaction()

                            For Each vPers As ObjetosDeNegocio.Venda.Venda In _vendas

                                _gerVenda.VoltarStatusOriginalPersonalizacaoInterno(vPers)

                            Next


                            'remapear as inconsistências
                            _inconsistencias.AddRange(_gerVenda.Inconsistencias)

                        End If

                        contador += 1

                    Next

                    ' Reopened with a static cursor so RecordCount, MoveFirst and Clone all work
                    ' for the passes below.
                    rstInserts.Open("SELECT * FROM #INSERTSIMPORTACAO", UAUADODBUtil.Cnuau, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockReadOnly)
                    contador = 0

                    ' No rows means no sale produced SQL to run.
                    If rstInserts.RecordCount = 0 Then

                        _inconsistencias.Add("Não foi possível realizar a gravação de dados da venda:")

                    Else

                        Do Until rstInserts.EOF

                            _logImportacao.Add(DateTime.Now.ToString("dd/MM/yyyy HH:mm:ss") & " - Importando vendas...")

                            ' Each stored row runs in its own transaction: its SQL, the import
                            ' comment, the parcel log correction and, for cessions, the history.
                            transMgr.BeginTransaction()

                            Try
                                ' The stored text is executed as a single command.
                                UAUADODBUtil.Cnuau.Execute(rstInserts.Fields("InstrucaoSQL").Value)

                                GravarComentarioVendaImportada(dto.UsuarioDaImportacao,
                                            Short.Parse(rstInserts.Fields("Empresa").Value),
                                            rstInserts.Fields("Obra").Value,
                                            Integer.Parse(rstInserts.Fields("NUmVenda").Value),
                                            Integer.Parse(rstInserts.Fields("NumVendaOrig").Value),
                                            dto.CaminhoArquivoVenda, False)

                                'Quando houver uma alteração de status de vendas (Vigente para Em estoque e vice-versa) altera em todas as tabelas que utilizam essa venda.
                                'Criado para corrigir os logs das Parcelas
                                _gerenciaVenda.CorrigeLogParcelas(Short.Parse(rstInserts.Fields("Empresa").Value), rstInserts.Fields("Obra").Value, Integer.Parse(rstInserts.Fields("NUmVenda").Value))

                                If dto.ImportarCessaoDireito _
                                And rstInserts.Fields("NumNovaVenda").Value <> -1 Then
                                    ' History is written only for cession imports and only for
                                    ' rows that link to a new sale. The key then recorded has the
                                    ' form company-site\number, for example 1-A01\15, and marks
                                    ' these rows for the chain pass below.
                                    _gerenciaVenda.GerenciarGravacaoHistVenda(Short.Parse(rstInserts.Fields("Empresa").Value),
                                                                      rstInserts.Fields("Obra").Value,
                                                                      Integer.Parse(rstInserts.Fields("NUmVenda").Value),
                                                                      dto.UsuarioDaImportacao,
                                                                      rstInserts.Fields("DataCancelamento").Value,
                                                                      rstInserts.Fields("DataCancelamento").Value,
                                                                      EnumMovitacaoHistorico.CessaoDireito,
                                                                      rstInserts.Fields("NumNovaVenda").Value,
                                                                      0, 0, 0, False,
                                                                      rstInserts.Fields("DataAssinatura").Value,
                                                                      rstInserts.Fields("DataCessao").Value)

                                    'lista dos históricos feitos na etapa da importação
                                    _listaDoHistoricoRealizado.Add(String.Format("{0}-{1}\{2}", rstInserts.Fields("Empresa").Value, rstInserts.Fields("Obra").Value, Integer.Parse(rstInserts.Fields("NUmVenda").Value)))

                                End If

                                ' contador now counts the rows whose stored SQL committed, and it
                                ' feeds the final success message.
                                transMgr.CommitTransaction()

                                contador += 1

                            Catch ex As Exception

                                ' A failing row is reported and rolled back on its own, and the
                                ' loop continues with the next row.
                                _inconsistencias.Add(String.Format("Ocorreu um erro ao gravar os dados da venda: {0}, obra: {1}, empresa: {2}",
                                                                   Integer.Parse(rstInserts.Fields("NUmVenda").Value),
                                                                   rstInserts.Fields("Obra").Value, Short.Parse(rstInserts.Fields("Empresa").Value)))

                                transMgr.RollbackTransaction()

                            End Try

                            rstInserts.MoveNext()

                        Loop

                        'da cessão de direito, caso seja feito um cancel e histórico de cessão de direito
                        'numnovavenda atribuição de um valor que não seja -1
                        'e esta é NumVenda_His e NumNovaVenda_His
                        'feito na etapa da validação "popula as estruturas de processamento"
                        If dto.ImportarCessaoDireito Then

                            ' Rewinds after the loop above reached EOF. The clone gives an
                            ' independent cursor over the same rows for the inner scan.
                            rstInserts.MoveFirst()

                            'loop para cessao de direito
                            RstLoop = rstInserts.Clone(LockTypeEnum.adLockUnspecified)


                            'alterar a venda agora!!!!!
                            Do While Not rstInserts.EOF

                                RstLoop.MoveFirst()
                                chave = String.Format("{0}-{1}\{2}", rstInserts.Fields("Empresa").Value, rstInserts.Fields("Obra").Value, Integer.Parse(rstInserts.Fields("NUmVenda").Value))

                                ' Only rows whose history was written in this run, and that link
                                ' to a new sale, start a chain.
                                If _listaDoHistoricoRealizado.Any(Function(x) x.Equals(chave)) AndAlso rstInserts.Fields("NumNovaVenda").Value <> -1 Then

                                    numeroVendaAntiga = rstInserts.Fields("NumNovaVenda").Value

                                    ' Follows the chain of links. Say A links to B and B links to
                                    ' C: row A is passed first with B and then with C. Since C has
                                    ' no link (-1), the commission history is created for A and C.
                                    ' numeroVendaAntiga then becomes -1 and the scan ends once no
                                    ' row matches.
                                    Do Until RstLoop.EOF

                                        ' A row matches on NumVenda, and also on company and site
                                        ' under per company and site numbering. After a match the scan
                                        ' restarts from the first row for the next link.
                                        If numeroVendaAntiga = RstLoop.Fields("NUmVenda").Value AndAlso (_tipoGerenciamentoNumControlSendoUsado <> EnumTipoGerenciamentoNumControl.PorEmpresaEObra OrElse (CShort(RstLoop.Fields("Empresa").Value) = CShort(rstInserts.Fields("Empresa").Value) AndAlso String.Compare(CStr(RstLoop.Fields("Obra").Value), CStr(rstInserts.Fields("Obra").Value), True) = 0)) Then

                                            ' Moves received parcels into the history, using the
                                            ' current row's sale and the linked sale number.
                                            _gerenciaVenda.AlterarRecebidasParaContasReceberHist(Short.Parse(rstInserts.Fields("Empresa").Value), rstInserts.Fields("Obra").Value, Integer.Parse(rstInserts.Fields("NUmVenda").Value), numeroVendaAntiga)

                                            If RstLoop.Fields("NumNovaVenda").Value = -1 Then

                                                _gerenciaVenda.CriarContasReceberHistComissao(Short.Parse(rstInserts.Fields("Empresa").Value), rstInserts.Fields("Obra").Value, Integer.Parse(rstInserts.Fields("NUmVenda").Value), numeroVendaAntiga)

                                            End If

                                            numeroVendaAntiga = RstLoop.Fields("NumNovaVenda").Value

                                            RstLoop.MoveFirst()

                                        Else

                                            RstLoop.MoveNext()

                                        End If

                                    Loop

                                End If

                                rstInserts.MoveNext()

                            Loop

                            RstLoop.Close()

                        End If

                    End If

                    rstInserts.Close()

                    'validar e gravar boletos no final, após a gravação das vendas
                    If _listaBoletos IsNot Nothing AndAlso _listaBoletos.Count > 0 AndAlso Not _gerBoleto.ValideBoletosComParcelasAReceberDasVendas(_listaBoletos, _listaParcelasAReceberDasVendas) Then

                        If _inconsistencias.Count > 0 Then _inconsistencias.Add(String.Empty)
                        _inconsistencias.Add("================ Inconsistências boletos Parcelas sem vínculo ================")
                        _inconsistencias.AddRange(_gerBoleto.Inconsistencias)
                        _inconsistencias.Add("==============================================================================")

                    End If

                    If _listaBoletos IsNot Nothing AndAlso _listaBoletos.Count > 0 Then

                        ' The whole boleto list is saved in one transaction, and only when
                        ' _gerBoleto reports no inconsistency. Any message raised while saving
                        ' rolls the whole list back.
                        If _gerBoleto.Inconsistencias.Count = 0 Then
                            _logImportacao.Add(DateTime.Now.ToString("dd/MM/yyyy HH:mm:ss") & " - Iniciando gravação dos boletos das vendas...")

                            transMgr.BeginTransaction()

                            _gerBoleto.GravarListaDeBoletos(_listaBoletos)

                            If _gerBoleto.Inconsistencias.Count > 0 Then

                                _inconsistencias.AddRange(_gerBoleto.Inconsistencias)
                                transMgr.RollbackTransaction()

                            Else

                                transMgr.CommitTransaction()

                                _logImportacao.Add(DateTime.Now.ToString("dd/MM/yyyy HH:mm:ss") & " - Finalizando gravação dos boletos das vendas...")

                                If _listaBoletos.Count = 1 Then
                                    _logImportacao.Add("Foi importado " + _listaBoletos.Count.ToString + " boleto com sucesso!")
                                Else
                                    _logImportacao.Add("Foram importados " + _listaBoletos.Count.ToString + " boletos com sucesso!")
                                End If
                            End If
                        End If
                    End If
                    _logImportacao.Add(DateTime.Now.ToString("dd/MM/yyyy HH:mm:ss") & " - Finalizado processo de importação de vendas...")

                    ' The message is singular or plural depending on contador.
                    If contador = 1 Then
                        _logImportacao.Add("Foi importada " + contador.ToString + " venda com sucesso!")
                    Else
                        _logImportacao.Add("Foram importadas " + contador.ToString + " vendas com sucesso!")
                    End If

                End If

            End If 'fim  If Not IsNothing(dto.CaminhoArquivoVenda)

            ' On a normal end, the sheet recordset is closed and the import tables are dropped,
            ' whatever the outcome.
            Rst.Close()
            Rst = Nothing
            rstInserts = Nothing

            'apagar tables temporarias
            ApagarTabelasImportacao(dto.ImportarExcelSemDriver)

            ' True only when no stage, including the late sale and boleto writes, added an
            ' inconsistency.
            Return _inconsistencias.Count <= 0

        Catch ex As Exception
            ' Any exception undoes the open transaction, releases reserved numbers and the import
            ' tables, then is rethrown to the caller.
            transMgr.RollbackTransaction()

            If reservouNumeroControleParaImportacao Then
                ResetaNumControl(_tipoGerenciamentoNumControlSendoUsado)
            End If

            'apagar tables temporarias
            ApagarTabelasImportacao(dto.ImportarExcelSemDriver)

            Throw

        End Try

    End Function

    ''' <summary>
    ''' Closes the sheet recordset and drops the import tables of the chosen mode, then returns
    ''' False, so a failing step can end Importar with a single Return of this call.
    ''' </summary>
    Private Function EncerrarLeituraDaPlanilha(rst As Recordset, importarExcelSemDriver As Boolean) As Boolean
        rst.Close()
        ApagarTabelasImportacao(importarExcelSemDriver)
        Return False
    End Function

End Class
End Namespace
