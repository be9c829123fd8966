' Builds an empty four-sheet Excel template (Geral, Proprietarios, Depositarios, Contas) and
' imports a filled copy of it into the database. The import runs in this order: check the file
' path, load the sheet-to-table and sheet-to-column maps, check that every sheet and required
' header is present, then for each sheet read the rows with the Open XML SDK, create a #temp table
' typed from the real table's INFORMATION_SCHEMA columns, and insert the rows as generated SQL.
' Recordsets over the temp tables then go to GerPersonalizacoes validators and, inside one
' transaction, to its save routines. All steps share the Cnuau connection, the two maps and the
' inconsistency and log lists.
Imports System.Text
Imports DocumentFormat.OpenXml.Packaging
Imports DocumentFormat.OpenXml.Spreadsheet
Imports Talledex.UAU.Comp.DTOs
Imports Talledex.UAU.Comp.Utilitarios.Excel
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.DAL
Imports UAUADODB

Namespace ImportaDados
<ComClass()> _
Partial Public Class ImportacaoDetalheImovel

#Region "Declarações"

    ''' <summary>
    ''' Cap on collected messages. When the list reaches 5000, ValidarTamanhoListaInconsistencias
    ''' returns False and the row loop in ValidarEPersistirDadosEmTabelaTemporaria stops building
    ''' INSERTs for further rows.
    ''' </summary>
    Private Const TAMANHO_MAXIMO_LISTA_INCONSISTENCIAS As Int16 = 5000

#Region "Constantes para o mapeamento de tipos de dados do SQL Server"

    ''' <summary>
    ''' Lower-case SQL Server type names. They are compared with the lower-cased DATA_TYPE read from
    ''' INFORMATION_SCHEMA and with the TipoDados of each column DTO. They choose how a temp-table
    ''' column is sized and how each cell value is converted and quoted.
    ''' </summary>
    Private Const TIPO_DADOS_BD_CHAR As String = "char"
    Private Const TIPO_DADOS_BD_TEXT As String = "text"
    Private Const TIPO_DADOS_BD_VARCHAR As String = "varchar"
    Private Const TIPO_DADOS_BD_NVARCHAR As String = "nvarchar"
    Private Const TIPO_DADOS_BD_INT As String = "int"
    Private Const TIPO_DADOS_BD_SMALLINT As String = "smallint"
    Private Const TIPO_DADOS_BD_DATETIME As String = "datetime"
    Private Const TIPO_DADOS_BD_NUMERIC As String = "numeric"
    Private Const TIPO_DADOS_BD_TINYINT As String = "tinyint"
    Private Const TIPO_DADOS_BD_REAL As String = "real"
    Private Const TIPO_DADOS_BD_BIGINT As String = "bigint"
    Private Const TIPO_DADOS_BD_NTEXT As String = "ntext"
    Private Const TIPO_DADOS_BD_BIT As String = "bit"
    Private Const TIPO_DADOS_BD_IMAGE As String = "image"
    Private Const TIPO_DADOS_BD_SQL_VARIANT As String = "sql_variant"

#End Region

#Region "Propriedades de classe"

    ''' <summary>
    ''' Sheet names. They name the template's tabs, key both maps, and, upper-cased with a "#"
    ''' prefix, name the temp tables: "Geral" becomes "#GERAL". Sheets in the workbook are looked up
    ''' by name without regard to case.
    ''' </summary>
    Private Const PLAN_GERAL As String = "Geral"
    Private Const PLAN_PROPRIETARIO As String = "Proprietarios"
    Private Const PLAN_DEPOSITARIO As String = "Depositarios"
    Private Const PLAN_CONTAS As String = "Contas"

#Region "Extensões de arquivo válidas para planilhas de Excel"

    ''' <summary>
    ''' Extensions accepted both when generating the template and when importing. Both checks
    ''' compare them in lower case.
    ''' </summary>
    Public Const EXTENSAO_ARQUIVO_EXCEL As String = ".xls"
    Public Const EXTENSAO_ARQUIVO_EXCEL_2010 As String = ".xlsx"

#End Region

#End Region

#End Region

#Region "Atributos"

    ''' <summary>
    ''' Sheet name → (map key → column DTO).
    ''' CarregarEstruturaDoArquivoExcelDeImportacaoDeDetalheImovel fills it.
    ''' RetornarScriptCriacaoTabelaTemporaria then writes the resolved type, size, precision, scale
    ''' and nullability back into the DTOs, and the insert builder reads them, so temp-table
    ''' creation must precede row insertion for each sheet.
    ''' </summary>
    Private DicionarioDePlanilhasDeImportacaoDeDetalheImovel As New Dictionary(Of String, Dictionary(Of String, DTOColunaExcelImportacaoDetalheImovel))
    ''' <summary>
    ''' Sheet name → real table name. RetornarScriptCriacaoTabelaTemporaria queries that table's
    ''' INFORMATION_SCHEMA columns to type the matching temp table.
    ''' </summary>
    Private DicionarioTraducaoPlanilhaParaTabelaBD As New Dictionary(Of String, String)
    ''' <summary>
    ''' Set when the "log is full" header message has been inserted, so the header is not added a
    ''' second time.
    ''' </summary>
    Private OcorreuErroDeLimiteDeInconsistencias As Boolean = False
    ''' <summary>
    ''' User-facing error messages. The list is cleared at the start of each import. A non-empty
    ''' list makes ImportarDetalheImovel return False and, after the save calls, roll the
    ''' transaction back.
    ''' </summary>
    Private _inconsistencias As New List(Of String)
    ''' <summary>
    ''' Timestamped progress lines for the current import, returned as text by BuscarLogImportacao.
    ''' </summary>
    Private _logImportacao As New List(Of String)

#End Region

#Region "Construtor"

    ''' <summary>
    ''' Creates the shared connection if none exists yet and opens it. The temp tables created later
    ''' live in that connection's session, so every later query and recordset must use Cnuau to see
    ''' them.
    ''' </summary>
    Public Sub New()

        If UAUADODBUtil.Cnuau Is Nothing Then
        UAUADODBUtil.Cnuau = New UAUADODB.Connection
        End If
        UAUADODBUtil.Cnuau = UAUADODBUtil.OPENSqlConnection(UAUADODBUtil.Cnuau, True, False)

    End Sub

#End Region

#Region "Propriedades"

    ''' <summary>
    ''' Returns the live list itself, so callers see messages added later and any change they make
    ''' affects this instance.
    ''' </summary>
    Public ReadOnly Property Inconsistencias As List(Of String)
        Get
            Return _inconsistencias
        End Get
    End Property

#End Region

#Region "Métodos"

    ''' <summary>
    ''' Gera uma planilha de modelo (vazio), no formato próprio do Excel
    ''' para realizar a importação de detalhes de imóvel.
    ''' </summary>
    ''' <returns>String de resultado. Caso ocorra falha no processo, retorna mensagem de erro.</returns>
    ''' <param name="diretorio">Diretório da Planilha</param>
    ''' <param name="nomeArquivo">Nome do Arquivo</param>
    ''' <remarks></remarks>
    Public Function GerarPlanilhaDeModeloSemExcel(diretorio As String, nomeArquivo As String) As String
        ' GerarPlanilhaVazia turns its own exceptions into a returned message. An empty return
        ' therefore means the template was written, and a non-empty one is the error text.
        Try
            Return GerarPlanilhaVazia(diretorio, nomeArquivo)
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Gera uma planilha de modelo (vazio), no formato próprio do Excel
    ''' para realizar a importação de detalhes de imóvel.
    ''' </summary>
    ''' <returns>String de resultado. Caso ocorra falha no processo, retorna mensagem de erro.</returns>
    ''' <remarks></remarks>
    Private Function GerarPlanilhaVazia(diretorio As String, nomeArquivo As String) As String

        ' Builds the four sheet definitions and hands them to ArquivoExcel as two "|"-separated
        ' strings, one with sheet names and one with header lists. Errors are returned as text
        ' rather than thrown.
        Dim arquivoExcel As New ArquivoExcel
        Dim listaDePlanilhas As New List(Of Utilitarios.Excel.Planilha)
        Dim stringPadrao As String = String.Empty
        Dim stringConteudo As String = String.Empty
        Dim mensagemErro As String = String.Empty

        Try

            ' Compares the last 4 and last 5 characters of the name in lower case. "Modelo.XLSX"
            ' ends in ".xlsx" and passes. "Modelo.csv" fails both comparisons and gets a message
            ' without any file being written.
            If Not Right(nomeArquivo, EXTENSAO_ARQUIVO_EXCEL.Length).ToLower.Equals(EXTENSAO_ARQUIVO_EXCEL) And _
                Not Right(nomeArquivo, EXTENSAO_ARQUIVO_EXCEL_2010.Length).ToLower.Equals(EXTENSAO_ARQUIVO_EXCEL_2010) Then

                mensagemErro = "O formato de arquivo escolhido para exportação não é suportado."

                Return mensagemErro

            End If

            ' This order sets the tab order of the template. It must stay aligned with the header
            ' blocks built below, because both strings are matched by position.
            listaDePlanilhas.Add(CriarPlanilhaGeralEDescricao())
            listaDePlanilhas.Add(CriarPlanilhaProprietarios())
            listaDePlanilhas.Add(CriarPlanilhaDepositarios())
            listaDePlanilhas.Add(CriarPlanilhaContas())

            ' Gives "Geral|Proprietarios|Depositarios|Contas".
            stringPadrao = String.Join("|", (From planilha In listaDePlanilhas Select planilha.Nome).ToArray)

            ' Each sheet contributes its column descriptions joined by commas, followed by "|".
            ' The result looks like
            ' "NumeroPersonalizacao,TipoContrato,...|NumeroPersonalizacao,CodigoProprietario,...|...",
            ' so the nth block holds the headers of the nth sheet name.
            stringConteudo = String.Join(String.Empty, listaDePlanilhas.Select(Function(planilha)
                                                                                   Dim colunasDaPlanilha As Object = String.Join(",", planilha.Colunas.Select(Function(coluna)
                                                                                                                                                                  Return coluna.Descricao
                                                                                                                                                              End Function).ToArray)
                                                                                   If colunasDaPlanilha.Length > 0 Then
                                                                                       colunasDaPlanilha = colunasDaPlanilha & "|"
                                                                                   End If
                                                                                   Return colunasDaPlanilha
                                                                               End Function))

            ' Drops the "|" left after the last sheet's block.
            stringConteudo = stringConteudo.Remove(stringConteudo.Length - 1)

            ' The path is joined by plain concatenation, so diretorio must already end with a
            ' directory separator.
            arquivoExcel.GerarModeloSemDependenciaExcel(diretorio & nomeArquivo, _
                                                        stringPadrao, _
                                                        stringConteudo, _
                                                        Nothing, _
                                                        Nothing, _
                                                        Nothing, _
                                                        Nothing, _
                                                        Nothing, _
                                                        Nothing, _
                                                        Nothing)

            ' Still empty here, which tells the caller the template was generated.
            Return mensagemErro

        Catch ex As Exception
            ' Any failure, including one from ArquivoExcel, is reported as the exception's message
            ' instead of being thrown.
            mensagemErro = ex.Message
            Return mensagemErro
        End Try

    End Function

    ''' <summary>
    ''' Cria uma planilha com aba Geral e descritivo
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function CriarPlanilhaGeralEDescricao() As Utilitarios.Excel.Planilha

        ' The template's Geral tab gets its 41 headers in key order 1..41. These header texts must
        ' equal, ignoring case, the NomeColunaExcel values in
        ' RetornarDicionarioTraducaoExcelParaGeral, or the import's header check will reject a
        ' filled template.
        Dim planilhaGeral As New Utilitarios.Excel.Planilha

        Try

            planilhaGeral.Nome = PLAN_GERAL

            ' DicionarioColunasPlanilhaGeral() runs again on every pass, building a fresh 41-entry
            ' dictionary each time. The bounds 1 To 41 must match its keys, otherwise the indexer
            ' throws KeyNotFoundException.
            For indiceColuna = 1 To 41
                planilhaGeral.AdicionarColuna(DicionarioColunasPlanilhaGeral()(indiceColuna))
            Next
            Return planilhaGeral

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Cria uma planilha de proprietários.
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function CriarPlanilhaProprietarios() As Utilitarios.Excel.Planilha

        Dim planilhaProprietarios As New Utilitarios.Excel.Planilha

        Try

            planilhaProprietarios.Nome = PLAN_PROPRIETARIO

            ' 8 must match the number of keys in DicionarioColunasPlanilhaProprietarios.
            For indiceColuna = 1 To 8
                planilhaProprietarios.AdicionarColuna(DicionarioColunasPlanilhaProprietarios()(indiceColuna))
            Next

            Return planilhaProprietarios

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Cria uma planilha de depositarios.
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function CriarPlanilhaDepositarios() As Utilitarios.Excel.Planilha

        Dim planilhaDepositarios As New Utilitarios.Excel.Planilha

        Try

            planilhaDepositarios.Nome = PLAN_DEPOSITARIO

            ' 6 must match the number of keys in DicionarioColunasPlanilhaDepositarios.
            For indiceColuna = 1 To 6
                planilhaDepositarios.AdicionarColuna(DicionarioColunasPlanilhaDepositarios()(indiceColuna))
            Next

            Return planilhaDepositarios

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Cria uma planilha de contas.
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function CriarPlanilhaContas() As Utilitarios.Excel.Planilha

        Dim planilhaContas As New Utilitarios.Excel.Planilha

        Try
            planilhaContas.Nome = PLAN_CONTAS

            ' 18 must match the number of keys in DicionarioColunasPlanilhaContas.
            For indiceColuna = 1 To 18
                planilhaContas.AdicionarColuna(DicionarioColunasPlanilhaContas()(indiceColuna))
            Next

            Return planilhaContas

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Retorna um dicionário com a configuração das colunas da planilha Geral.
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function DicionarioColunasPlanilhaGeral() As Dictionary(Of Int32, Coluna)

        ' The integer key is the header's position on the template tab, and the string is the
        ' header text the user sees. Adding a column means adding a key here, raising the loop
        ' bound in CriarPlanilhaGeralEDescricao, and adding an entry with the same Excel name to
        ' RetornarDicionarioTraducaoExcelParaGeral.
        Dim dicionarioGeral As New Dictionary(Of Int32, Coluna)

        Try

            ' NumeroPersonalizacao is the first header on all four sheets. It is the value that
            ' ties rows of the other sheets to a unit row of Geral.
            dicionarioGeral.Add(1, New Coluna("NumeroPersonalizacao", GetType(Int32)))
            dicionarioGeral.Add(2, New Coluna("TipoContrato", GetType(Integer)))
            dicionarioGeral.Add(3, New Coluna("Cep", GetType(String)))
            dicionarioGeral.Add(4, New Coluna("TipoImovel", GetType(Short)))
            dicionarioGeral.Add(5, New Coluna("NaoGeraDimob", GetType(Byte)))
            dicionarioGeral.Add(6, New Coluna("Numero", GetType(String)))
            dicionarioGeral.Add(7, New Coluna("Complemento", GetType(String)))
            dicionarioGeral.Add(8, New Coluna("Referencia", GetType(String)))
            dicionarioGeral.Add(9, New Coluna("Edificio", GetType(Short)))
            dicionarioGeral.Add(10, New Coluna("Finalidade", GetType(Short)))
            dicionarioGeral.Add(11, New Coluna("Responsavel", GetType(Short)))
            dicionarioGeral.Add(12, New Coluna("Captador", GetType(Short)))
            dicionarioGeral.Add(13, New Coluna("ValorUnidade", GetType(Decimal)))
            dicionarioGeral.Add(14, New Coluna("DataContrato", GetType(Date)))
            dicionarioGeral.Add(15, New Coluna("ReterPrimeiroAluguel", GetType(Short)))
            dicionarioGeral.Add(16, New Coluna("PercentualRetencao", GetType(Integer)))
            dicionarioGeral.Add(17, New Coluna("QtdeParcelas", GetType(Integer)))
            dicionarioGeral.Add(18, New Coluna("PercentualTaxaAdm", GetType(Decimal)))
            dicionarioGeral.Add(19, New Coluna("DataCaptacao", GetType(Date)))
            dicionarioGeral.Add(20, New Coluna("QtdeDiasParaVender", GetType(Integer)))
            dicionarioGeral.Add(21, New Coluna("ValorCondominio", GetType(Decimal)))
            dicionarioGeral.Add(22, New Coluna("TipoEstabelecimento", GetType(Short)))
            dicionarioGeral.Add(23, New Coluna("NumeroLoja", GetType(Integer)))
            dicionarioGeral.Add(24, New Coluna("LocalizacaoLoja", GetType(Short)))

            dicionarioGeral.Add(25, New Coluna("FrenteEmMetros", GetType(Decimal)))
            dicionarioGeral.Add(26, New Coluna("LarguraEmMetros", GetType(Decimal)))
            dicionarioGeral.Add(27, New Coluna("ProfundidadeEmMetros", GetType(Decimal)))
            dicionarioGeral.Add(28, New Coluna("AreaEmMetrosQuadrados", GetType(Decimal)))

            dicionarioGeral.Add(29, New Coluna("ValorMetroQuadrado", GetType(Decimal)))
            dicionarioGeral.Add(30, New Coluna("QtdeUnidadesCRD", GetType(Decimal)))
            dicionarioGeral.Add(31, New Coluna("PercentualUnidadeCRD", GetType(Decimal)))

            dicionarioGeral.Add(32, New Coluna("QtdeQuartos", GetType(Integer)))
            dicionarioGeral.Add(33, New Coluna("QtdeSuites", GetType(Integer)))
            dicionarioGeral.Add(34, New Coluna("QtdeBanheiros", GetType(Integer)))
            dicionarioGeral.Add(35, New Coluna("QtdeGaragens", GetType(Integer)))
            dicionarioGeral.Add(36, New Coluna("AreaTotalConstruida", GetType(Decimal)))
            dicionarioGeral.Add(37, New Coluna("AreaTerreno", GetType(Decimal)))
            dicionarioGeral.Add(38, New Coluna("TipoImovelDAI", GetType(String)))
            dicionarioGeral.Add(39, New Coluna("DescricaoImovel", GetType(String)))
            dicionarioGeral.Add(40, New Coluna("TipoUnidadeMultipropriedade", GetType(Short)))
            dicionarioGeral.Add(41, New Coluna("NumUnidadeFisica", GetType(Integer)))

            Return dicionarioGeral

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Retorna um dicionário com a configuração das colunas da planiha dos proprietários.
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function DicionarioColunasPlanilhaProprietarios() As Dictionary(Of Int32, Coluna)

        ' Headers for the Proprietarios tab. "PorcentagemDoImovel" here matches the
        ' NomeColunaExcel of the map entry whose key is "PorcentagemImovel", because matching uses
        ' the Excel name and not the key.
        Dim dicionarioProprietarios As New Dictionary(Of Int32, Coluna)

        Try

            dicionarioProprietarios.Add(1, New Coluna("NumeroPersonalizacao", GetType(Int32)))
            dicionarioProprietarios.Add(2, New Coluna("CodigoProprietario", GetType(Int16)))
            dicionarioProprietarios.Add(3, New Coluna("PorcentagemDoImovel", GetType(Decimal)))
            dicionarioProprietarios.Add(4, New Coluna("ParticipaSecuritizacao", GetType(Byte)))
            dicionarioProprietarios.Add(5, New Coluna("ParticipaCalcReceitas", GetType(Byte)))
            dicionarioProprietarios.Add(6, New Coluna("ContratoSecuritizacao", GetType(Byte)))
            dicionarioProprietarios.Add(7, New Coluna("RatearBoleto", GetType(Byte)))
            dicionarioProprietarios.Add(8, New Coluna("DeclararReceitaNaEmpresa", GetType(Integer)))

            Return dicionarioProprietarios

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Retorna um dicionário com a configuração das colunas da planiha dos depositarios.
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function DicionarioColunasPlanilhaDepositarios() As Dictionary(Of Int32, Coluna)

        ' Headers for the Depositarios tab. CodigoProprietario repeats the owner code used on the
        ' Proprietarios tab next to the depositary's own code.
        Dim dicionarioDepositarios As New Dictionary(Of Int32, Coluna)

        Try

            dicionarioDepositarios.Add(1, New Coluna("NumeroPersonalizacao", GetType(Int32)))
            dicionarioDepositarios.Add(2, New Coluna("CodigoProprietario", GetType(Int16)))
            dicionarioDepositarios.Add(3, New Coluna("CodigoDepositario", GetType(Int16)))
            dicionarioDepositarios.Add(4, New Coluna("PorcentagemRepasse", GetType(Decimal)))
            dicionarioDepositarios.Add(5, New Coluna("TipoDeRepasse", GetType(Byte)))
            dicionarioDepositarios.Add(6, New Coluna("RealizaPagamentoImpostos", GetType(Byte)))

            Return dicionarioDepositarios

        Catch ex As Exception
            Throw
        End Try


    End Function

    ''' <summary>
    ''' Retorna um dicionário com a configuração das colunas da planiha das contas de tributo.
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function DicionarioColunasPlanilhaContas() As Dictionary(Of Int32, Coluna)

        ' Headers for the Contas tab, in the order they appear on the template. Several of them
        ' ("Titular", "Banco", "Conta") differ from the keys of
        ' RetornarDicionarioTraducaoExcelParaContas but equal its NomeColunaExcel values.
        Dim dicionarioDeContas As New Dictionary(Of Int32, Coluna)

        Try
            dicionarioDeContas.Add(1, New Coluna("NumeroPersonalizacao", GetType(Int32)))
            dicionarioDeContas.Add(2, New Coluna("Tipo", GetType(Int16)))
            dicionarioDeContas.Add(3, New Coluna("Descricao", GetType(String)))
            dicionarioDeContas.Add(4, New Coluna("Inscricao", GetType(String)))
            dicionarioDeContas.Add(5, New Coluna("Titular", GetType(Int32)))
            dicionarioDeContas.Add(6, New Coluna("EmpresaPagamento", GetType(Int16)))
            dicionarioDeContas.Add(7, New Coluna("Banco", GetType(Int16)))
            dicionarioDeContas.Add(8, New Coluna("Conta", GetType(String)))
            dicionarioDeContas.Add(9, New Coluna("ApresentarComprovante", GetType(Byte)))
            dicionarioDeContas.Add(10, New Coluna("EmpreendedorResponsavelPagamento", GetType(Byte)))
            dicionarioDeContas.Add(11, New Coluna("AnoExercicio", GetType(String)))
            dicionarioDeContas.Add(12, New Coluna("Responsavel", GetType(Byte)))
            dicionarioDeContas.Add(13, New Coluna("TotalParcelas", GetType(Int32)))
            dicionarioDeContas.Add(14, New Coluna("Vencimento", GetType(Date)))
            dicionarioDeContas.Add(15, New Coluna("Valor", GetType(Decimal)))
            dicionarioDeContas.Add(16, New Coluna("GerarProcesso", GetType(Int16)))
            dicionarioDeContas.Add(17, New Coluna("Pagador", GetType(Byte)))
            dicionarioDeContas.Add(18, New Coluna("Situacao", GetType(Int32)))

            Return dicionarioDeContas

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Runs the whole import and returns True only when nothing was added to the inconsistency
    ''' list. Messages are read afterwards through Inconsistencias or
    ''' BuscarInconsistenciasImportacao, and progress through BuscarLogImportacao.
    ''' </summary>
    Public Function ImportarDetalheImovel(dto As DTOImportacaoDetalheImovel) As Boolean

        Dim rstGeral As New Recordset
        Dim rstProprietarios As New Recordset
        Dim rstDepositarios As New Recordset
        Dim rstContas As New Recordset
        Dim gerPersonalizacoes As New GerPersonalizacoes
        Dim resultadoExecucao As New ResultadoExecucao
        ' Transaction manager bound to the current thread. It is started only after every
        ' validation passed, so the temp-table work before that runs outside the transaction.
        Dim tMgrConn As TransactionMgr = DAL.TransactionMgr.ThreadTransactionMgr()

        Try

            ' Limpa a lista de inconsistências e log antes de iniciar o processo de importação de dados
            _inconsistencias.Clear()
            _logImportacao.Clear()

            ' An empty path returns False without a message. A missing file or a wrong extension
            ' returns False with one.
            If Not ValidarArquivoImportacaoDetalheImovel(dto.CaminhoArquivo) Then
                Return False
            End If

            ' The path is known to be non-empty past the previous check, so this and the later
            ' IsNothing tests always pass here.
            If Not IsNothing(dto.CaminhoArquivo) Then
                ' Must run before the structure check and the extraction, both of which read the
                ' two maps it rebuilds.
                CarregarEstruturaDoArquivoExcelDeImportacaoDeDetalheImovel()
            End If

            If Not IsNothing(dto.CaminhoArquivo) Then
                _logImportacao.Add(DateTime.Now.ToString("dd/MM/yyyy HH:mm:ss") & " - Validando estrutura do arquivo de importação de detalhes do imóvel...")
            End If

            ' Collects every missing sheet and missing required header before giving up, so the
            ' user sees all structural problems at once.
            If Not ValidarEstruturaDoArquivoExcelDeImportacaoDeDetalheImovel(dto.CaminhoArquivo) Then
                Return False
            End If

            'Inserindo dados da planilha em tabelas temporárias
            If Not IsNothing(dto.CaminhoArquivo) Then

                _logImportacao.Add(DateTime.Now.ToString("dd/MM/yyyy HH:mm:ss") & " - Lendo dados das unidades...")
                ' Each call creates and fills one #temp table on Cnuau. False means the sheet had
                ' no rows at all or the insert step threw; per-cell problems only add messages and
                ' still return True.
                If Not ExtrairEPersistirDadosDaPlanilhaExcel(PLAN_GERAL, dto.CaminhoArquivo) Then
                    _inconsistencias.Add("Não foi possível realizar a leitura e persistência dos dados da planilha [" & PLAN_GERAL & "].")
                    Return False
                End If

                _logImportacao.Add(DateTime.Now.ToString("dd/MM/yyyy HH:mm:ss") & " - Lendo dados de Proprietarios...")
                If Not ExtrairEPersistirDadosDaPlanilhaExcel(PLAN_PROPRIETARIO, dto.CaminhoArquivo) Then
                    _inconsistencias.Add("Não foi possível realizar a leitura e persistência dos dados da planilha [" & PLAN_PROPRIETARIO & "].")
                    Return False
                End If

                _logImportacao.Add(DateTime.Now.ToString("dd/MM/yyyy HH:mm:ss") & " - Lendo dados de Depositarios...")
                If Not ExtrairEPersistirDadosDaPlanilhaExcel(PLAN_DEPOSITARIO, dto.CaminhoArquivo) Then
                    _inconsistencias.Add("Não foi possível realizar a leitura e persistência dos dados da planilha [" & PLAN_DEPOSITARIO & "].")
                    Return False
                End If

                _logImportacao.Add(DateTime.Now.ToString("dd/MM/yyyy HH:mm:ss") & " - Lendo dados de Contas...")
                If Not ExtrairEPersistirDadosDaPlanilhaExcel(PLAN_CONTAS, dto.CaminhoArquivo) Then
                    _inconsistencias.Add("Não foi possível realizar a leitura e persistência dos dados da planilha [" & PLAN_CONTAS & "].")
                    Return False
                End If

                ' Static, optimistic recordsets over the temp tables. They can see the # tables
                ' because they use the same connection session that created them.
                rstGeral.Open("SELECT * FROM #GERAL", UAUADODBUtil.Cnuau, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic, -1)
                rstProprietarios.Open("SELECT * FROM #PROPRIETARIOS", UAUADODBUtil.Cnuau, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic, -1)
                rstDepositarios.Open("SELECT * FROM #DEPOSITARIOS", UAUADODBUtil.Cnuau, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic, -1)
                rstContas.Open("SELECT * FROM #CONTAS", UAUADODBUtil.Cnuau, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic, -1)

            End If

            ' Cell-level problems found while loading the sheets stop the import here, before any
            ' business validation runs.
            If _inconsistencias.Count > 0 Then

                Return False

            End If

            _logImportacao.Add(DateTime.Now.ToString("dd/MM/yyyy HH:mm:ss") & " - Iniciando validações das unidades...")

            ' All four validators run even when an earlier one fails, so every business-rule
            ' message is gathered in one pass. Note that the argument order differs from call to
            ' call.
            resultadoExecucao = gerPersonalizacoes.ValidarDadosImpotDetalheImovel(dto.Empresa, dto.Produto, rstGeral, rstProprietarios, rstDepositarios)

            If Not resultadoExecucao.Sucesso Then
                _inconsistencias.Add(resultadoExecucao.Mensagem)
            End If

            ' The fresh instance is replaced at once by the validator's result.
            resultadoExecucao = New ResultadoExecucao
            resultadoExecucao = gerPersonalizacoes.ValidarDadosImpotProprietario(rstProprietarios, rstGeral, dto.Empresa, dto.Produto, dto.UsuarioLogado)

            If Not resultadoExecucao.Sucesso Then
                _inconsistencias.Add(resultadoExecucao.Mensagem)
            End If

            resultadoExecucao = New ResultadoExecucao
            resultadoExecucao = gerPersonalizacoes.ValidarDadosImpotDepositario(rstDepositarios, rstGeral, rstProprietarios, dto.Empresa, dto.Produto)

            If Not resultadoExecucao.Sucesso Then
                _inconsistencias.Add(resultadoExecucao.Mensagem)
            End If

            resultadoExecucao = New ResultadoExecucao
            resultadoExecucao = gerPersonalizacoes.ValidarDadosImpotContaTributo(rstContas, rstGeral, dto.Empresa, dto.Produto)

            If Not resultadoExecucao.Sucesso Then
                _inconsistencias.Add(resultadoExecucao.Mensagem)
            End If

            ' Business-rule failures end the import without opening a transaction.
            If _inconsistencias.Count > 0 Then
                Return False
            End If

            ' The five save calls below share this transaction. A failing call does not stop the
            ' ones after it; its message decides the commit or rollback at the end.
            tMgrConn.BeginTransaction()

            resultadoExecucao = gerPersonalizacoes.GravarDetalheImovel(dto.Empresa, dto.Produto, rstGeral, dto.SobreporDetalhesUnidadesExistentes, dto.UsuarioLogado)
            If Not resultadoExecucao.Sucesso Then
                _inconsistencias.Add(resultadoExecucao.Mensagem)
            End If

            resultadoExecucao = gerPersonalizacoes.GravarImportDadosProprientario(dto.Empresa, dto.Produto, rstProprietarios, dto.SobreporDetalhesUnidadesExistentes, dto.UsuarioLogado)
            If Not resultadoExecucao.Sucesso Then
                _inconsistencias.Add(resultadoExecucao.Mensagem)
            End If

            resultadoExecucao = gerPersonalizacoes.GravarImportDadosDepositario(dto.Empresa, dto.Produto, rstDepositarios, dto.SobreporDetalhesUnidadesExistentes, dto.UsuarioLogado)
            If Not resultadoExecucao.Sucesso Then
                _inconsistencias.Add(resultadoExecucao.Mensagem)
            End If

            ' The Contas recordset feeds two saves, this one and the following parcel save.
            resultadoExecucao = gerPersonalizacoes.GravarDadosImportadosContaTributo(dto.Empresa, dto.Produto, rstContas, dto.SobreporDetalhesUnidadesExistentes, dto.UsuarioLogado)
            If Not resultadoExecucao.Sucesso Then
                _inconsistencias.Add(resultadoExecucao.Mensagem)
            End If

            resultadoExecucao = gerPersonalizacoes.GravarDadosImportadosContaTributoParc(dto.Empresa, dto.Produto, rstContas, dto.SobreporDetalhesUnidadesExistentes, dto.UsuarioLogado)
            If Not resultadoExecucao.Sucesso Then
                _inconsistencias.Add(resultadoExecucao.Mensagem)
            End If

            ' Commits only when none of the five saves reported a problem. The completion log
            ' lines are written only on that path.
            If _inconsistencias.Count = 0 Then
                tMgrConn.CommitTransaction()
                _logImportacao.Add(DateTime.Now.ToString("dd/MM/yyyy HH:mm:ss") & " - Finalizado processo de importação de detalhes do imóvel...")
                _logImportacao.Add("Os detalhes dos imóveis foram importados com sucesso.")
            Else
                tMgrConn.RollbackTransaction()
            End If

            rstGeral.Close()
            rstGeral = Nothing

            rstProprietarios.Close()
            rstProprietarios = Nothing

            rstDepositarios.Close()
            rstDepositarios = Nothing

            rstContas.Close()
            rstContas = Nothing

            ' True exactly when the list is empty at this point.
            Return (_inconsistencias.Count <= 0)

        Catch ex As Exception
            ' Any exception rolls the transaction back and is then rethrown to the caller
            ' unchanged.
            tMgrConn.RollbackTransaction()
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Realiza validações nas informações a respeito de localização do arquivo enviado.
    ''' </summary>
    ''' <returns>True: arquivo validado com sucesso.</returns>
    ''' <remarks></remarks>
    Private Function ValidarArquivoImportacaoDetalheImovel(CaminhoArquivoImportacao As String) As Boolean

        ' Checks, in order, an empty path (False, no message), existence on disk, and the
        ' extension. "C:\dados\Imoveis.XLSX" yields ".xlsx" and is accepted.
        Dim extensaoArquivo As String = String.Empty
        Dim arrayExtensoesValidas As String() = {EXTENSAO_ARQUIVO_EXCEL, EXTENSAO_ARQUIVO_EXCEL_2010}

        If String.IsNullOrEmpty(CaminhoArquivoImportacao) Then
            Return False
        End If

        If Not IO.File.Exists(CaminhoArquivoImportacao) Then
            _inconsistencias.Add("Não foi possível localizar o arquivo de importação de detalhes de imóvel. Verifique o caminho informado.")
            Return False
        End If

        extensaoArquivo = IO.Path.GetExtension(CaminhoArquivoImportacao).ToLower()

        If Not arrayExtensoesValidas.Contains(extensaoArquivo) Then
            _inconsistencias.Add("O formato do arquivo de detalhes de imóvel é inválido. Deve ser informado arquivo do tipo " & EXTENSAO_ARQUIVO_EXCEL & " ou " & EXTENSAO_ARQUIVO_EXCEL_2010)
            Return False
        End If

        Return True

    End Function

    ''' <summary>
    ''' Clears and rebuilds both maps. Calling it again on the same instance does not fail on
    ''' duplicate Add calls, and it replaces DTOs whose types were overwritten during the previous
    ''' temp-table creation.
    ''' </summary>
    Public Sub CarregarEstruturaDoArquivoExcelDeImportacaoDeDetalheImovel()

        Try

            DicionarioTraducaoPlanilhaParaTabelaBD.Clear()
            DicionarioTraducaoPlanilhaParaTabelaBD.Add(PLAN_GERAL, "UnidadeDetalhe")
            DicionarioTraducaoPlanilhaParaTabelaBD.Add(PLAN_PROPRIETARIO, "UnidadeProprietario")
            DicionarioTraducaoPlanilhaParaTabelaBD.Add(PLAN_DEPOSITARIO, "UnidadeDepositario")
            DicionarioTraducaoPlanilhaParaTabelaBD.Add(PLAN_CONTAS, "ContaTributo")

            DicionarioDePlanilhasDeImportacaoDeDetalheImovel.Clear()

            DicionarioDePlanilhasDeImportacaoDeDetalheImovel.Add(PLAN_GERAL, Me.RetornarDicionarioTraducaoExcelParaGeral)
            DicionarioDePlanilhasDeImportacaoDeDetalheImovel.Add(PLAN_PROPRIETARIO, Me.RetornarDicionarioTraducaoExcelParaProprietario)
            DicionarioDePlanilhasDeImportacaoDeDetalheImovel.Add(PLAN_DEPOSITARIO, Me.RetornarDicionarioTraducaoExcelParaDepositario)
            DicionarioDePlanilhasDeImportacaoDeDetalheImovel.Add(PLAN_CONTAS, Me.RetornarDicionarioTraducaoExcelParaContas)

        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Define qual o dicionário que será utilizado para mapear os campos do detalhe do imóvel para a estrutura da planilha geral.
    ''' </summary>
    ''' <returns>Dictionary(Of String, DTOColunaExcelImportacaoDetalheImovel)</returns>
    ''' <remarks></remarks>
    Private Function RetornarDicionarioTraducaoExcelParaGeral() As Dictionary(Of String, DTOColunaExcelImportacaoDetalheImovel)

        ' Entries use one of two constructor forms. The short form passes a column name of the
        ' real table, whose type is later read from INFORMATION_SCHEMA. The long form carries its
        ' own type, length, precision and scale, used when that lookup finds nothing. The
        ' dictionary key may differ from the Excel name in the first argument: key
        ' "QuantidadeDiasParaVender" holds Excel name "QtdeDiasParaVender".
        Dim objetoTeste As New ObjetosDeNegocio.Unidade.Geral
        Dim Dicionario As New Dictionary(Of String, DTOColunaExcelImportacaoDetalheImovel)
        Dim objColumnName As New _UnidadeDetalhe.UnidadeDetalheColumnNames

        '' FAVOR MANTER OS CAMPOS MENORES/IGUAIS A 100 CARACTERES
        '' FAVOR MANTER O TEXTO COM 15 CARACTERES
        '' FAVOR MANTER A DESCRICAO COM ATÉ 30 CARACTERES

        Try

            Dicionario.Add("NumeroPersonalizacao", New DTOColunaExcelImportacaoDetalheImovel("NumeroPersonalizacao", objColumnName.NumPer_udt, True, False))
            Dicionario.Add("TipoContrato", New DTOColunaExcelImportacaoDetalheImovel("TipoContrato", objColumnName.TipoContrato_udt, True, False))
            ' Long form: varchar with length 8 and no precision or scale.
            Dicionario.Add("Cep", New DTOColunaExcelImportacaoDetalheImovel("Cep", False, TIPO_DADOS_BD_VARCHAR, True, False, 8, 0, 0, True))
            Dicionario.Add("TipoImovel", New DTOColunaExcelImportacaoDetalheImovel("TipoImovel", objColumnName.TipoImovel_Udt, True, False))
            Dicionario.Add("NaoGeraDimob", New DTOColunaExcelImportacaoDetalheImovel("NaoGeraDimob", objColumnName.NaoDeclaraDimob_udt, True, False))
            Dicionario.Add("Numero", New DTOColunaExcelImportacaoDetalheImovel("Numero", objColumnName.NumEnd_udt, True, False))
            Dicionario.Add("Complemento", New DTOColunaExcelImportacaoDetalheImovel("Complemento", objColumnName.ComplEnd_udt, True, False))
            Dicionario.Add("Referencia", New DTOColunaExcelImportacaoDetalheImovel("Referencia", objColumnName.ReferEnd_udt, True, False))
            Dicionario.Add("Edificio", New DTOColunaExcelImportacaoDetalheImovel("Edificio", objColumnName.NumEdf_udt, True, False))
            Dicionario.Add("Finalidade", New DTOColunaExcelImportacaoDetalheImovel("Finalidade", objColumnName.NumFin_udt, True, False))
            Dicionario.Add("Responsavel", New DTOColunaExcelImportacaoDetalheImovel("Responsavel", objColumnName.CodPesRespon_udt, False, False))
            Dicionario.Add("Captador", New DTOColunaExcelImportacaoDetalheImovel("Captador", objColumnName.CodPesCapta_udt, True, False))
            ' Long form: numeric(18,6); in the temp table this becomes "[numeric](18,6)" when the
            ' lookup finds no column.
            Dicionario.Add("ValorUnidade", New DTOColunaExcelImportacaoDetalheImovel("ValorUnidade", False, TIPO_DADOS_BD_NUMERIC, True, False, 0, 18, 6, True))
            Dicionario.Add("DataContrato", New DTOColunaExcelImportacaoDetalheImovel("DataContrato", objColumnName.DataContrato_udt, True, False))
            Dicionario.Add("ReterPrimeiroAluguel", New DTOColunaExcelImportacaoDetalheImovel("ReterPrimeiroAluguel", objColumnName.ReterPrimAluguel_udt, True, False))
            Dicionario.Add("PercentualRetencao", New DTOColunaExcelImportacaoDetalheImovel("PercentualRetencao", objColumnName.PorcPrimAluguel_udt, True, False))
            Dicionario.Add("QtdeParcelas", New DTOColunaExcelImportacaoDetalheImovel("QtdeParcelas", objColumnName.QtdeParcPrimAluguel_udt, True, False))
            Dicionario.Add("PercentualTaxaAdm", New DTOColunaExcelImportacaoDetalheImovel("PercentualTaxaAdm", objColumnName.PorcTaxaAdm_udt, True, False))
            Dicionario.Add("DataCaptacao", New DTOColunaExcelImportacaoDetalheImovel("DataCaptacao", objColumnName.DataCapta_udt, True, False))
            Dicionario.Add("QuantidadeDiasParaVender", New DTOColunaExcelImportacaoDetalheImovel("QtdeDiasParaVender", objColumnName.DiasAlugar_udt, True, False))
            Dicionario.Add("ValorCondominio", New DTOColunaExcelImportacaoDetalheImovel("ValorCondominio", objColumnName.ValCondominio_udt, True, False))
            Dicionario.Add("TipoEstabelecimento", New DTOColunaExcelImportacaoDetalheImovel("TipoEstabelecimento", objColumnName.TipoUnidShop_udt, True, False))
            Dicionario.Add("NumeroLoja", New DTOColunaExcelImportacaoDetalheImovel("NumeroLoja", objColumnName.NumLojaShop_udt, True, False))
            Dicionario.Add("LocalizacaoLoja", New DTOColunaExcelImportacaoDetalheImovel("LocalizacaoLoja", objColumnName.NumFatorLocal_udt, True, False))
            Dicionario.Add("FrenteEmMetros", New DTOColunaExcelImportacaoDetalheImovel("FrenteEmMetros", objColumnName.FrenteShop_udt, True, False))
            Dicionario.Add("LarguraEmMetros", New DTOColunaExcelImportacaoDetalheImovel("LarguraEmMetros", objColumnName.LarguraShop_udt, True, False))
            Dicionario.Add("ProfundidadeEmMetros", New DTOColunaExcelImportacaoDetalheImovel("ProfundidadeEmMetros", objColumnName.ProfundShop_udt, True, False))
            Dicionario.Add("AreaEmMetrosQuadrados", New DTOColunaExcelImportacaoDetalheImovel("AreaEmMetrosQuadrados", objColumnName.AreaUtilConstruida_udt, True, False))
            Dicionario.Add("ValorMetroQuadrado", New DTOColunaExcelImportacaoDetalheImovel("ValorMetroQuadrado", objColumnName.ValorM2_udt, True, False))

            Dicionario.Add("QuantidadeUnidCRD", New DTOColunaExcelImportacaoDetalheImovel("QtdeUnidadesCRD", objColumnName.UnidadesCRD_udt, True, False))
            Dicionario.Add("PercentualUnidadeCRD", New DTOColunaExcelImportacaoDetalheImovel("PercentualUnidadeCRD", objColumnName.PorcentCRD_udt, True, False))

            Dicionario.Add("QuantidadeQuarto", New DTOColunaExcelImportacaoDetalheImovel("QtdeQuartos", objColumnName.QtdeQuarto_udt, True, False))
            Dicionario.Add("QuantidadeSuite", New DTOColunaExcelImportacaoDetalheImovel("QtdeSuites", objColumnName.QtdeSuite_udt, True, False))
            Dicionario.Add("QuantidadeBanheiro", New DTOColunaExcelImportacaoDetalheImovel("QtdeBanheiros", objColumnName.QtdeBanheiros_udt, True, False))
            Dicionario.Add("QuantidadeGaragem", New DTOColunaExcelImportacaoDetalheImovel("QtdeGaragens", objColumnName.QtdeGaragem_udt, True, False))
            Dicionario.Add("AreaTotalConstruida", New DTOColunaExcelImportacaoDetalheImovel("AreaTotalConstruida", objColumnName.AreaTotalConstruida_udt, True, False))
            Dicionario.Add("AreaTerreno", New DTOColunaExcelImportacaoDetalheImovel("AreaTerreno", objColumnName.AreaTerreno_udt, True, False))
            Dicionario.Add("TipoImovelDAI", New DTOColunaExcelImportacaoDetalheImovel("TipoImovelDAI", objColumnName.TipoImovelDAI_udt, True, False))
            ' Length 8000 is the fallback size used for the temp column when no table column is
            ' found for this entry.
            Dicionario.Add("DescricaoImovel", New DTOColunaExcelImportacaoDetalheImovel("DescricaoImovel", False, TIPO_DADOS_BD_VARCHAR, True, False, 8000, 0, 0, True)) 'coluna text
            Dicionario.Add("TipoUnidMultipropriedade", New DTOColunaExcelImportacaoDetalheImovel("TipoUnidadeMultipropriedade", objColumnName.TipoUnidMultipropriedade_udt, True, False))
            Dicionario.Add("NumUnidFisica", New DTOColunaExcelImportacaoDetalheImovel("NumUnidadeFisica", objColumnName.NumUnidFisica_udt, True, False))

            Return Dicionario

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Define qual o dicionário que será utilizado para mapear os campos do detalhe do imóvel para a estrutura da planilha de proprietarios.
    ''' </summary>
    ''' <returns>Dictionary(Of String, DTOColunaExcelImportacaoDetalheImovel)</returns>
    ''' <remarks></remarks>
    Private Function RetornarDicionarioTraducaoExcelParaProprietario() As Dictionary(Of String, DTOColunaExcelImportacaoDetalheImovel)

        ' Proprietarios map; each entry ties a header name to a UnidadeProprietario column name
        ' supplied by objColumnName.
        Dim objetoTeste As New ObjetosDeNegocio.Unidade.Proprietario
        Dim Dicionario As New Dictionary(Of String, DTOColunaExcelImportacaoDetalheImovel)
        Dim objColumnName As New _UnidadeProprietario.UnidadeProprietarioColumnNames

        Try

            Dicionario.Add("NumeroPersonalizacao", New DTOColunaExcelImportacaoDetalheImovel("NumeroPersonalizacao", objColumnName.NumPer_unp, True, False))
            Dicionario.Add("CodigoProprietario", New DTOColunaExcelImportacaoDetalheImovel("CodigoProprietario", objColumnName.CodPes_unp, True, False))
            Dicionario.Add("PorcentagemImovel", New DTOColunaExcelImportacaoDetalheImovel("PorcentagemDoImovel", objColumnName.PorcImovel_unp, True, False))
            Dicionario.Add("ParticipaSecuritizacao", New DTOColunaExcelImportacaoDetalheImovel("ParticipaSecuritizacao", objColumnName.ParticipaSecuritizacao_unp, True, False))
            Dicionario.Add("ParticipaCalcReceitas", New DTOColunaExcelImportacaoDetalheImovel("ParticipaCalcReceitas", objColumnName.ParticipaCalcReceita_unp, True, False))
            Dicionario.Add("ContratoSecuritizacao", New DTOColunaExcelImportacaoDetalheImovel("ContratoSecuritizacao", objColumnName.NumSec_unp, True, False))
            Dicionario.Add("RatearBoleto", New DTOColunaExcelImportacaoDetalheImovel("RatearBoleto", objColumnName.RateiaBoleto_unp, True, False))
            Dicionario.Add("DeclararReceitaNaEmpresa", New DTOColunaExcelImportacaoDetalheImovel("DeclararReceitaNaEmpresa", objColumnName.EmpresaCalcReceita_unp, True, False))

            Return Dicionario

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Define qual o dicionário que será utilizado para mapear os campos do detalhe do imóvel para a estrutura da planilha de depositarios.
    ''' </summary>
    ''' <returns>Dictionary(Of String, DTOColunaExcelImportacaoDetalheImovel)</returns>
    ''' <remarks></remarks>
    Private Function RetornarDicionarioTraducaoExcelParaDepositario() As Dictionary(Of String, DTOColunaExcelImportacaoDetalheImovel)

        Dim objetoTeste As New ObjetosDeNegocio.Unidade.Depositario
        Dim Dicionario As New Dictionary(Of String, DTOColunaExcelImportacaoDetalheImovel)
        Dim objColumnName As New _UnidadeDepositario.UnidadeDepositarioColumnNames

        Try

            ' Depositarios map. CodigoProprietario and CodigoDepositario both map to person-code
            ' columns of UnidadeDepositario, one to the owner's and one to the depositary's.
            Dicionario.Add("NumeroPersonalizacao", New DTOColunaExcelImportacaoDetalheImovel("NumeroPersonalizacao", objColumnName.NumPer_und, True, False))
            Dicionario.Add("CodigoProprietario", New DTOColunaExcelImportacaoDetalheImovel("CodigoProprietario", objColumnName.CodPesUnp_Und, True, False))
            Dicionario.Add("CodigoDepositario", New DTOColunaExcelImportacaoDetalheImovel("CodigoDepositario", objColumnName.CodPes_und, True, False))
            Dicionario.Add("PorcentagemRepasse", New DTOColunaExcelImportacaoDetalheImovel("PorcentagemRepasse", objColumnName.PorcDeposito_Und, True, False))
            Dicionario.Add("TipoRepasse", New DTOColunaExcelImportacaoDetalheImovel("TipoDeRepasse", objColumnName.TipoRepasse_und, True, False))
            Dicionario.Add("RealizaPagImposto", New DTOColunaExcelImportacaoDetalheImovel("RealizaPagamentoImpostos", objColumnName.PagarImpostoRetidoAdmAluguel_und, True, False))

            Return Dicionario

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Define qual o dicionário que será utilizado para mapear os campos do detalhe do imóvel para a estrutura da planilha de contas de tributo.
    ''' </summary>
    ''' <returns>Dictionary(Of String, DTOColunaExcelImportacaoDetalheImovel)</returns>
    ''' <remarks></remarks>
    Private Function RetornarDicionarioTraducaoExcelParaContas() As Dictionary(Of String, DTOColunaExcelImportacaoDetalheImovel)

        Dim objetoTeste As New ObjetosDeNegocio.Unidade.Tributo
        Dim Dicionario As New Dictionary(Of String, DTOColunaExcelImportacaoDetalheImovel)
        Dim objColumnName As New _ContaTributo.ContaTributoColumnNames

        Try

            ' Contas map. From "CodigoTitular" onward, most entries use the long form with their
            ' own SQL type, so their temp-table column and value conversion follow that type
            ' whenever INFORMATION_SCHEMA has no matching ContaTributo column.
            Dicionario.Add("NumeroPersonalizacao", New DTOColunaExcelImportacaoDetalheImovel("NumeroPersonalizacao", objColumnName.NumPerUnid_ct, True, False))
            Dicionario.Add("Tipo", New DTOColunaExcelImportacaoDetalheImovel("Tipo", objColumnName.Tipo_ct, True, False))
            Dicionario.Add("Descricao", New DTOColunaExcelImportacaoDetalheImovel("Descricao", objColumnName.Descr_ct, True, False))
            Dicionario.Add("Inscricao", New DTOColunaExcelImportacaoDetalheImovel("Inscricao", objColumnName.Inscricao_ct, True, False))
            Dicionario.Add("CodigoTitular", New DTOColunaExcelImportacaoDetalheImovel("Titular", False, TIPO_DADOS_BD_INT, True, False, 0, 0, 0, True))
            Dicionario.Add("EmpresaPagamento", New DTOColunaExcelImportacaoDetalheImovel("EmpresaPagamento", objColumnName.EmpresaBanco_ct, True, False))
            Dicionario.Add("BancoPagamento", New DTOColunaExcelImportacaoDetalheImovel("Banco", objColumnName.NumeroBanco_ct, True, False))
            Dicionario.Add("ContaPagamento", New DTOColunaExcelImportacaoDetalheImovel("Conta", objColumnName.ContaBanco_ct, True, False))
            Dicionario.Add("ApresentarComprovante", New DTOColunaExcelImportacaoDetalheImovel("ApresentarComprovante", objColumnName.Apresentar_ct, True, False))
            Dicionario.Add("EmpreendedorResponPag", New DTOColunaExcelImportacaoDetalheImovel("EmpreendedorResponsavelPagamento", objColumnName.RespFixo_ct, True, False))
            Dicionario.Add("AnoExercicio", New DTOColunaExcelImportacaoDetalheImovel("AnoExercicio", False, TIPO_DADOS_BD_VARCHAR, True, False, 10, 0, 0, True))
            Dicionario.Add("Responsavel", New DTOColunaExcelImportacaoDetalheImovel("Responsavel", False, TIPO_DADOS_BD_TINYINT, True, False, 0, 0, 0, True))
            Dicionario.Add("TotalParcelas", New DTOColunaExcelImportacaoDetalheImovel("TotalParcelas", False, TIPO_DADOS_BD_INT, True, False, 0, 0, 0, True))
            Dicionario.Add("Vencimento", New DTOColunaExcelImportacaoDetalheImovel("Vencimento", False, TIPO_DADOS_BD_DATETIME, True, False, 0, 0, 0, True))
            ' numeric(18,6) drives the decimal conversion branch of the insert builder.
            Dicionario.Add("Valor", New DTOColunaExcelImportacaoDetalheImovel("Valor", False, TIPO_DADOS_BD_NUMERIC, True, False, 0, 18, 6, True))
            Dicionario.Add("GerarProcesso", New DTOColunaExcelImportacaoDetalheImovel("GerarProcesso", False, TIPO_DADOS_BD_BIT, True, False, 0, 0, 0, True))
            Dicionario.Add("Pagador", New DTOColunaExcelImportacaoDetalheImovel("Pagador", False, TIPO_DADOS_BD_TINYINT, True, False, 0, 0, 0, True))
            Dicionario.Add("Situacao", New DTOColunaExcelImportacaoDetalheImovel("Situacao", False, TIPO_DADOS_BD_INT, True, False, 0, 0, 0, True))

            Return Dicionario

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Retorna um script de criação de tabela temporária, baseando-se no nome e campos da planilha de detalhes do imóel.
    ''' </summary>
    ''' <returns>String contendo o script de criação da tabela temporária e da chave primária.</returns>
    ''' <param name="NomePlanilha">Nome da planilha de detalhe de imóvel.</param>
    ''' <remarks></remarks>
    Public Function RetornarScriptCriacaoTabelaTemporaria(ByVal NomePlanilha As String) As String

        ' Builds "CREATE TABLE #X (...);CREATE CLUSTERED INDEX ..." for one sheet. Each column is
        ' typed from the real table's schema when found, or from the DTO's own settings otherwise.
        Dim Script As New StringBuilder
        Dim scriptTamanhoColuna As String = ""
        Dim recordSet As New Recordset
        Dim TamanhoColuna As String = String.Empty
        Dim ListaChavePrimaria As New List(Of String)
        ' "Depositarios" gives "#DEPOSITARIOS", the name later read by the SELECT in
        ' ImportarDetalheImovel.
        Dim NomeTabelaTemporaria = "#" + NomePlanilha.ToUpper
        Dim ScriptPrimaryKey As String = String.Empty

        Try

            For Each coluna In DicionarioDePlanilhasDeImportacaoDeDetalheImovel(NomePlanilha).Values

                ' Looks up the column by the real table mapped to this sheet and by the DTO's
                ' NomeColunaBD. ISNULL turns missing length, precision and scale into 0 so the
                ' CShort and CByte conversions below get a number.
                scriptTamanhoColuna = "SELECT DATA_TYPE" & _
                                      "        ,ISNULL(CHARACTER_MAXIMUM_LENGTH,0) AS CHARACTER_MAXIMUM_LENGTH" & _
                                      "        ,ISNULL(NUMERIC_PRECISION,0) AS NUMERIC_PRECISION" & _
                                      "        ,ISNULL(NUMERIC_SCALE,0) AS NUMERIC_SCALE" & _
                                      "        ,IS_NULLABLE " & _
                                      " FROM   INFORMATION_SCHEMA.columns " & _
                                      " WHERE  TABLE_NAME = '" & DicionarioTraducaoPlanilhaParaTabelaBD(NomePlanilha).ToString & "'" &
                                      " AND COLUMN_NAME = '" & coluna.NomeColunaBD & "'"

                ' The single recordset is reopened for every column, which is why it is closed at
                ' the end of each pass.
                recordSet.Open(scriptTamanhoColuna, UAUADODBUtil.Cnuau, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockReadOnly, -1)

                If Not recordSet.EOF Then

                    'Recupera tamanho da coluna
                    Select Case recordSet.Fields("DATA_TYPE").Value.ToString.ToLower
                        ' Character types get a length suffix. A varchar column of length 50 gives
                        ' "(50)".
                        Case TIPO_DADOS_BD_VARCHAR, TIPO_DADOS_BD_NVARCHAR, TIPO_DADOS_BD_CHAR
                            TamanhoColuna = "(" & recordSet.Fields("CHARACTER_MAXIMUM_LENGTH").Value & ")"
                        ' A numeric column with precision 18 and scale 6 gives "(18,6)". Other
                        ' types carry no suffix.
                        Case TIPO_DADOS_BD_NUMERIC
                            TamanhoColuna = "(" & recordSet.Fields("NUMERIC_PRECISION").Value & "," & recordSet.Fields("NUMERIC_SCALE").Value & ")"
                        Case Else
                            TamanhoColuna = ""
                    End Select

                    ' Search-key columns take the table's own nullability. Every other column is
                    ' treated as nullable, so the insert builder writes NULL for an empty or
                    ' invalid cell instead of a placeholder.
                    If coluna.ChaveDeBusca Then
                        coluna.AceitaNulo = recordSet.Fields("IS_NULLABLE").Value.ToString.ToUpper = "YES"
                    Else
                        coluna.AceitaNulo = True
                    End If

                    ' Writes the real type and sizes back into the shared DTO.
                    ' ValidarEPersistirDadosEmTabelaTemporaria relies on these values to pick the
                    ' conversion for each cell.
                    coluna.TipoDados = recordSet.Fields("DATA_TYPE").Value.ToString.ToLower
                    coluna.TamanhoMax = CShort(recordSet.Fields("CHARACTER_MAXIMUM_LENGTH").Value)
                    coluna.PrecisaoNumerica = CByte(recordSet.Fields("NUMERIC_PRECISION").Value)
                    coluna.EscalaNumerica = CByte(recordSet.Fields("NUMERIC_SCALE").Value)

                    If coluna.ChaveDeBusca Then
                        ListaChavePrimaria.Add(coluna.NomeColunaBD)
                    End If

                    ' Search-key columns are always declared NOT NULL here, whatever the source
                    ' table allows, and every column ends with a comma that TrimEnd removes later.
                    Script.Append(" [" & coluna.NomeColunaBD & "] [" & recordSet.Fields("DATA_TYPE").Value & "]" & TamanhoColuna & " " & If(coluna.ChaveDeBusca, "NOT NULL", "NULL") & ",")
                Else

                    ' No schema row: the DTO's own TipoDados, TamanhoMax, PrecisaoNumerica and
                    ' EscalaNumerica define the column.
                    Select Case coluna.TipoDados
                        Case TIPO_DADOS_BD_VARCHAR, TIPO_DADOS_BD_NVARCHAR, TIPO_DADOS_BD_CHAR
                            TamanhoColuna = "(" & coluna.TamanhoMax & ")"
                        Case TIPO_DADOS_BD_NUMERIC
                            TamanhoColuna = "(" & coluna.PrecisaoNumerica & "," & coluna.EscalaNumerica & ")"
                        Case Else
                            TamanhoColuna = ""
                    End Select

                    Script.Append(" [" & coluna.NomeColunaBD & "] [" & coluna.TipoDados & "]" & TamanhoColuna & " " & If(coluna.ChaveDeBusca, "NOT NULL", "NULL") & ",")

                End If

                recordSet.Close()

            Next

            If ListaChavePrimaria.Count > 0 Then
                ' For "#GERAL" with key columns a and b this gives "CREATE CLUSTERED INDEX
                ' IDX_C_GERAL  ON #GERAL(a,b)". Without key columns no index is created.
                ScriptPrimaryKey = "CREATE CLUSTERED INDEX IDX_C_" & NomeTabelaTemporaria.Replace("#", "") & "  ON " & NomeTabelaTemporaria & "(" & String.Join(",", ListaChavePrimaria.ToArray) & ")"
            Else
                ScriptPrimaryKey = ""
            End If

            recordSet = Nothing

            ' Both statements go out in one batch, separated by ";".
            Return "CREATE TABLE " & NomeTabelaTemporaria & " (" & Script.ToString.TrimEnd(",") & ");" & ScriptPrimaryKey

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Confere se o arquivo traz cada planilha de importação e, em cada uma, as colunas que a planilha exige.
    ''' </summary>
    Private Function ValidarEstruturaDoArquivoExcelDeImportacaoDeDetalheImovel(ByVal caminhoArquivo As String) As Boolean

        ' Opens the workbook read-only and checks every sheet in the map, adding one message per
        ' missing sheet or missing required header.
        Using documento As SpreadsheetDocument = SpreadsheetDocument.Open(caminhoArquivo, False)
            For Each nomePlanilha In DicionarioDePlanilhasDeImportacaoDeDetalheImovel.Keys
                Dim linhas As List(Of List(Of String)) = RetornarLinhasPlanilha(documento, nomePlanilha)
                If linhas Is Nothing Then
                    _inconsistencias.Add("A planilha [" & nomePlanilha & "] não foi encontrada no arquivo de importação.")
                    Continue For
                End If
                ' The first row is the header. A sheet with no rows yields an empty header, so
                ' every required column on it is reported.
                Dim cabecalho As List(Of String) = If(linhas.Count > 0, linhas(0), New List(Of String))
                For Each coluna In DicionarioDePlanilhasDeImportacaoDeDetalheImovel(nomePlanilha).Values
                    ' Only DTOs flagged ExigeCamponaPlanilha are required. The header text is
                    ' compared with NomeColunaExcel ignoring case, so "cep" matches "Cep".
                    If coluna.ExigeCamponaPlanilha AndAlso Not cabecalho.Any(Function(c) String.Compare(c, coluna.NomeColunaExcel, True) = 0) Then
                        _inconsistencias.Add("A coluna [" & coluna.NomeColunaExcel & "] não foi encontrada na planilha [" & nomePlanilha & "].")
                    End If
                Next
            Next
        End Using

        ' The list was emptied at the start of the import and the path check passed, so any
        ' message here comes from this method.
        Return _inconsistencias.Count = 0

    End Function

    ''' <summary>
    ''' Cria a tabela temporária da planilha e grava nela as linhas de dados da planilha (a primeira linha é o cabeçalho).
    ''' </summary>
    Private Function ExtrairEPersistirDadosDaPlanilhaExcel(ByVal nomePlanilha As String, ByVal caminhoArquivo As String) As Boolean

        Dim linhas As List(Of List(Of String))

        ' The workbook is reopened for each sheet and closed before any database work starts.
        Using documento As SpreadsheetDocument = SpreadsheetDocument.Open(caminhoArquivo, False)
            linhas = RetornarLinhasPlanilha(documento, nomePlanilha)
        End Using

        ' False for a missing sheet or one with no rows at all; the caller then adds a sheet-level
        ' message and aborts.
        If linhas Is Nothing OrElse linhas.Count = 0 Then
            Return False
        End If

        ' Runs the CREATE TABLE script. Type resolution happens in that call, so it must come
        ' before the rows are converted.
        DAL.UAUADODBUtil.Cnuau.Execute(RetornarScriptCriacaoTabelaTemporaria(nomePlanilha))

        ' Each data row, without the header, is joined with "|" into one string;
        ' ValidarEPersistirDadosEmTabelaTemporaria splits it back on "|".
        Dim dadosPlan As List(Of String) = linhas.Skip(1).Select(Function(l) String.Join("|", l)).ToList
        ' A sheet with only a header leaves its temp table empty and counts as success.
        If dadosPlan.Count = 0 Then
            Return True
        End If

        ' linhas.Count, the header included, lets the callee turn list positions back into sheet
        ' row numbers for its messages.
        Return ValidarEPersistirDadosEmTabelaTemporaria(linhas.Count, dadosPlan, "#" & nomePlanilha.ToUpper, nomePlanilha, linhas(0))

    End Function

    ''' <summary>
    ''' Linhas da planilha, cada uma com o valor de suas células na ordem das colunas (células ausentes vêm vazias);
    ''' Nothing quando o arquivo não tem a planilha.
    ''' </summary>
    Private Function RetornarLinhasPlanilha(ByVal documento As SpreadsheetDocument, ByVal nomePlanilha As String) As List(Of List(Of String))

        ' Returns the sheet's rows as lists of cell text, or Nothing when no sheet with that name
        ' (ignoring case) exists.
        Dim workbookPart As WorkbookPart = documento.WorkbookPart
        Dim planilha As Sheet = workbookPart.Workbook.Descendants(Of Sheet)().FirstOrDefault(Function(sh) String.Compare(sh.Name, nomePlanilha, True) = 0)
        If planilha Is Nothing Then
            Return Nothing
        End If

        ' The Sheet element only holds a relationship id. The cells live in the WorksheetPart it
        ' points to.
        Dim worksheetPart As WorksheetPart = CType(workbookPart.GetPartById(planilha.Id), WorksheetPart)
        Dim stringTablePart As SharedStringTablePart = workbookPart.SharedStringTablePart
        Dim linhas As New List(Of List(Of String))

        ' Only rows stored in the sheet XML are visited, in document order.
        For Each row As Row In worksheetPart.Worksheet.Descendants(Of Row)()
            Dim valores As New List(Of String)
            For Each cell As Cell In row.Elements(Of Cell)()
                ' Turns a reference such as "C5" into column number 3, so that skipped empty cells
                ' can be filled in.
                Dim indice As Integer = RetornarIndiceColunaPlanilhaPeloNome(RetornarNomeDaColunaPeloNomeDaCelula(cell.CellReference)).Value
                ' Pads with "" until the next value will land at position index-1. With cells only
                ' in A1 and C1 the row becomes {"a", "", "c"}. Trailing empty cells are not added,
                ' so a row can be shorter than the header.
                Do While valores.Count < indice - 1
                    valores.Add("")
                Loop
                valores.Add(CStr(RetornarValorCelulaPlanilha(cell, stringTablePart)))
            Next
            linhas.Add(valores)
        Next

        Return linhas

    End Function

    ''' <summary>
    ''' Returns the text shown for a cell. A cell with no value gives "".
    ''' </summary>
    Private Function RetornarValorCelulaPlanilha(ByVal cell As Cell, ByVal stringTablePart As SharedStringTablePart) As Object

        Dim Valor As String = String.Empty

        If cell.CellValue Is Nothing Then
            Return ""
        End If
        Valor = cell.CellValue.InnerXml

        ' For shared-string cells the stored value is an index into the shared string table, so
        ' the text is fetched from there. Other cells return their raw stored text; for example, a
        ' date formatted as a date comes back as an Excel serial number, not as a readable date.
        If cell.DataType IsNot Nothing AndAlso cell.DataType.Value = CellValues.SharedString Then
            Return stringTablePart.SharedStringTable.ChildElements(Int32.Parse(Valor)).InnerText
        Else
            Return Valor
        End If

    End Function

    ''' <summary>
    ''' Converts column letters to a 1-based number in base 26, with A=1: "A" gives 1, "Z" gives 26,
    ''' "AA" gives 1*26+1=27 and "AB" gives 28.
    ''' </summary>
    Private Function RetornarIndiceColunaPlanilhaPeloNome(ByVal columnName As String) As Integer?

        Dim columnIndex As New Integer?
        Dim curChar As Integer
        Dim previousLetter As Integer?

        columnName = columnName.ToUpper()
        columnIndex = 0

        For i As Byte = 1 To columnName.Length

            previousLetter = columnIndex * 26

            ' Asc("A") is 65, so subtracting 64 maps A..Z to 1..26.
            curChar = Asc(Mid(columnName, i, 1)) - 64

            columnIndex = previousLetter + curChar

        Next

        Return columnIndex

    End Function

    ''' <summary>
    ''' Keeps the leading letters of a cell reference: "AB12" gives "AB".
    ''' </summary>
    Private Function RetornarNomeDaColunaPeloNomeDaCelula(ByVal cellName As String) As String

        Dim regex As New System.Text.RegularExpressions.Regex("[A-Za-z]+")
        Return regex.Match(cellName).Value

    End Function

    ''' <summary>
    ''' Converts each data row into an INSERT for the temp table. It adds a message for each
    ''' missing, oversized or unconvertible value and still writes a value in its place (NULL, 0 or
    ''' '1900-01-01'). It runs all INSERTs as one batch and returns False only when an exception
    ''' escapes.
    ''' </summary>
    Private Function ValidarEPersistirDadosEmTabelaTemporaria(ByVal NumLinha As Integer, ByRef arrayDadosPlan As List(Of String), nomeTabelaTemp As String, nomePlanilha As String, colunasDoCabecalhoPlan As List(Of String)) As Boolean

        Dim valoresColunasEmComando As New StringBuilder
        ' These dictionaries are keyed by the header's 0-based position, so the nth cell of a row
        ' is resolved through the nth header.
        Dim dicionarioKeyExcel_ColExcel As New Dictionary(Of Int32, String)
        Dim dicionarioKeyExcel_ColBD As New Dictionary(Of Int32, String)
        Dim dicionarioKeyExcel_NomeDB As New Dictionary(Of Int32, String)
        Dim dicionarioIndiceColInvalida_NomeDB As New Dictionary(Of Int32, String)
        Dim itemDicionario As New DTOColunaExcelImportacaoDetalheImovel
        Dim lstBD_Planilha As String = String.Empty
        Dim lstValoresCorpo As String = String.Empty
        Dim ccEncontrada As Boolean = False
        Dim arrayDadosLinha As String()
        Dim NumCorrigidoLinha As Integer = 0

        Dim valorDecimal As Decimal = Decimal.Zero
        Dim valorDecimal2 As Decimal = Decimal.Zero

        Try

            'Valida se as colunas das planilha estão de aacordo com o dicionário
            For indiceColuna = 0 To colunasDoCabecalhoPlan.Count - 1

                ccEncontrada = False

                For Each item In DicionarioDePlanilhasDeImportacaoDeDetalheImovel(nomePlanilha).Values

                    ' The first DTO whose Excel name matches the header, ignoring case, wins.
                    If String.Compare(item.NomeColunaExcel, colunasDoCabecalhoPlan(indiceColuna), True) = 0 Then
                        dicionarioKeyExcel_NomeDB.Add(indiceColuna, item.NomeColunaExcel)
                        ' The map is keyed by its own key and not by the Excel name, so the key is
                        ' stored here: header "QtdeDiasParaVender" resolves to key
                        ' "QuantidadeDiasParaVender".
                        dicionarioKeyExcel_ColExcel.Add(indiceColuna, RetornarKeyPeloCampoExcelDTO(item.NomeColunaExcel, DicionarioDePlanilhasDeImportacaoDeDetalheImovel(nomePlanilha)))
                        dicionarioKeyExcel_ColBD.Add(indiceColuna, item.NomeColunaBD)
                        ccEncontrada = True
                        Exit For
                    End If

                Next

                ' Headers that match no DTO are recorded so that their cells are left out of the
                ' INSERT.
                If Not ccEncontrada Then
                    dicionarioIndiceColInvalida_NomeDB.Add(indiceColuna, colunasDoCabecalhoPlan(indiceColuna))
                End If

            Next

            ' Column list in header order, for example "INSERT INTO #GERAL (c1,c2)  VALUES (".
            ' Values are appended in the same header order by the loop below.
            lstBD_Planilha = "INSERT INTO " & nomeTabelaTemp &
                             " (" & String.Join(",", dicionarioKeyExcel_ColBD.Values.ToArray) & ") " &
                             " VALUES ("

            For indexLinha = 0 To arrayDadosPlan.Count - 1

                ' NumLinha counts the header, so the first data row gets NumLinha - dataCount + 0
                ' + 1 = 2. With a header and 10 data rows: 11 - 10 + 0 + 1 = 2, the header being
                ' row 1.
                NumCorrigidoLinha = NumLinha - arrayDadosPlan.Count + indexLinha + 1


                ' A row with no stored cells joins to "" and gets no INSERT.
                If arrayDadosPlan(indexLinha).Length > 0 Then

                    arrayDadosLinha = arrayDadosPlan(indexLinha).Split("|")

                    lstValoresCorpo = String.Empty

                    For indiceColuna = 0 To arrayDadosLinha.Count - 1

                        If Not dicionarioIndiceColInvalida_NomeDB.Keys.Contains(indiceColuna) Then

                            ' This DTO carries the type that RetornarScriptCriacaoTabelaTemporaria
                            ' resolved, which selects the branch below.
                            itemDicionario = DicionarioDePlanilhasDeImportacaoDeDetalheImovel(nomePlanilha)(dicionarioKeyExcel_ColExcel(indiceColuna))

                            Select Case itemDicionario.TipoDados

                                Case TIPO_DADOS_BD_VARCHAR, TIPO_DADOS_BD_NVARCHAR, TIPO_DADOS_BD_TEXT, TIPO_DADOS_BD_CHAR, TIPO_DADOS_BD_NTEXT

                                    ' Text is quoted, and each apostrophe is swapped for "´" so it
                                    ' does not end the SQL literal: O'Neil becomes 'O´Neil'. The
                                    ' value is appended before the checks below, which only add
                                    ' messages.
                                    lstValoresCorpo = lstValoresCorpo & "'" & arrayDadosLinha(indiceColuna).ToString.Replace("'", "´") & "'|"

                                    If itemDicionario.Obrigatorio And (arrayDadosLinha(indiceColuna).ToString() Is Nothing Or arrayDadosLinha(indiceColuna).Length = 0) Then
                                        _inconsistencias.Add("Planilha: [" & nomePlanilha & "] - linha: " & NumCorrigidoLinha.ToString() & " -> " & "O campo [" & itemDicionario.NomeColunaExcel & "] é de preenchimento obrigatório.")
                                    End If

                                    Select Case itemDicionario.TipoDados

                                        Case TIPO_DADOS_BD_VARCHAR, TIPO_DADOS_BD_NVARCHAR, TIPO_DADOS_BD_CHAR

                                            ' Only fixed- and variable-length character types are
                                            ' length-checked. With TamanhoMax 8, a Cep of
                                            ' "123456789" (9 characters) gets a message but is
                                            ' still inserted.
                                            If arrayDadosLinha(indiceColuna).Length > itemDicionario.TamanhoMax Then
                                                _inconsistencias.Add("Planilha: [" & nomePlanilha & "] - linha: " & NumCorrigidoLinha.ToString() & " -> " & "O campo [" & itemDicionario.NomeColunaExcel & "] possui tamanho maior que o suportado [" & itemDicionario.TamanhoMax & "].")
                                            End If
                                    End Select

                                Case TIPO_DADOS_BD_DATETIME

                                    ' IsDate parses with the current culture. A valid value is
                                    ' written as 'yyyy-MM-dd', which drops any time of day.
                                    If IsDate(arrayDadosLinha(indiceColuna)) Then
                                        lstValoresCorpo = lstValoresCorpo & "'" & Convert.ToDateTime(arrayDadosLinha(indiceColuna)).ToString("yyyy-MM-dd") & "'|"
                                    Else
                                        ' An unparsable or empty date becomes NULL for nullable
                                        ' columns and '1900-01-01' otherwise. Then at most one
                                        ' message is chosen: mandatory and empty; not-null and
                                        ' empty; mandatory and unparsable; optional but non-empty
                                        ' and unparsable. An empty optional nullable date gets no
                                        ' message.
                                        If itemDicionario.AceitaNulo Then
                                            lstValoresCorpo = lstValoresCorpo & "NULL|"
                                        Else
                                            lstValoresCorpo = lstValoresCorpo & "'1900-01-01'|"
                                        End If

                                        If itemDicionario.Obrigatorio And (arrayDadosLinha(indiceColuna).ToString() Is Nothing Or arrayDadosLinha(indiceColuna).Length = 0) Then
                                            _inconsistencias.Add("Planilha: [" & nomePlanilha & "] - linha: " & NumCorrigidoLinha.ToString() & " -> " & "O campo [" & itemDicionario.NomeColunaExcel & "] é de preenchimento obrigatório.")
                                        ElseIf Not itemDicionario.AceitaNulo And (arrayDadosLinha(indiceColuna).ToString() Is Nothing Or arrayDadosLinha(indiceColuna).Length = 0) Then
                                            _inconsistencias.Add("Planilha: [" & nomePlanilha & "] - linha: " & NumCorrigidoLinha.ToString() & " -> " & "O campo [" & itemDicionario.NomeColunaExcel & "] deve conter uma data válida.")
                                        ElseIf itemDicionario.Obrigatorio Then
                                            _inconsistencias.Add("Planilha: [" & nomePlanilha & "] - linha: " & NumCorrigidoLinha.ToString() & " -> " & "O campo [" & itemDicionario.NomeColunaExcel & "] é de preenchimento obrigatório e não está no formato correto para a importação. A coluna referente ao campo deve ser formatada como 'texto'.")
                                        ElseIf arrayDadosLinha(indiceColuna).Length > 0 Then
                                            _inconsistencias.Add("Planilha: [" & nomePlanilha & "] - linha: " & NumCorrigidoLinha.ToString() & " -> " & "O campo [" & itemDicionario.NomeColunaExcel & "] não está no formato correto para a importação. A coluna referente ao campo deve ser formatada como 'texto'.")
                                        End If
                                    End If

                                Case Else

                                    ' An empty cell of a non-text, non-date type: a mandatory
                                    ' column gets a message. A nullable column gets NULL; a
                                    ' non-nullable one gets 0 plus a second message.
                                    If arrayDadosLinha(indiceColuna) Is Nothing Or arrayDadosLinha(indiceColuna).Length = 0 Then

                                        If itemDicionario.Obrigatorio And (arrayDadosLinha(indiceColuna).ToString() Is Nothing Or arrayDadosLinha(indiceColuna).Length = 0) Then
                                            _inconsistencias.Add("Planilha: [" & nomePlanilha & "] - linha: " & NumCorrigidoLinha.ToString() & " -> " & "O campo [" & itemDicionario.NomeColunaExcel & "] é de preenchimento obrigatório.")
                                        End If

                                        If itemDicionario.AceitaNulo Then
                                            lstValoresCorpo = lstValoresCorpo & "NULL|"
                                        Else
                                            lstValoresCorpo = lstValoresCorpo & "0|"
                                            _inconsistencias.Add("Planilha: [" & nomePlanilha & "] - linha: " & NumCorrigidoLinha.ToString() & " -> " & "O campo [" & itemDicionario.NomeColunaExcel & "] deve conter um valor numérico válido.")
                                        End If

                                    Else

                                        Select Case itemDicionario.TipoDados

                                            ' Integer types are parsed into the .NET type of the
                                            ' same range. valorDecimal is set to that range's
                                            ' maximum before parsing so the error message can
                                            ' quote it.
                                            Case TIPO_DADOS_BD_BIGINT, TIPO_DADOS_BD_INT, TIPO_DADOS_BD_SMALLINT, TIPO_DADOS_BD_TINYINT

                                                Try

                                                    Select Case itemDicionario.TipoDados

                                                        Case TIPO_DADOS_BD_BIGINT
                                                            valorDecimal = New Decimal(Long.MaxValue)
                                                            lstValoresCorpo = lstValoresCorpo & Long.Parse(arrayDadosLinha(indiceColuna)) & "|"

                                                        Case TIPO_DADOS_BD_INT
                                                            valorDecimal = New Decimal(Integer.MaxValue)
                                                            lstValoresCorpo = lstValoresCorpo & Integer.Parse(arrayDadosLinha(indiceColuna)) & "|"

                                                        Case TIPO_DADOS_BD_SMALLINT
                                                            valorDecimal = New Decimal(Short.MaxValue)
                                                            lstValoresCorpo = lstValoresCorpo & Short.Parse(arrayDadosLinha(indiceColuna)) & "|"

                                                        Case TIPO_DADOS_BD_TINYINT
                                                            valorDecimal = New Decimal(Byte.MaxValue)
                                                            lstValoresCorpo = lstValoresCorpo & Byte.Parse(arrayDadosLinha(indiceColuna)) & "|"

                                                    End Select

                                                Catch ex As Exception
                                                    ' A non-numeric or out-of-range value becomes 0. For
                                                    ' tinyint, "300" overflows Byte.Parse and the
                                                    ' message quotes 255.
                                                    lstValoresCorpo = lstValoresCorpo & "0|"
                                                    _inconsistencias.Add("Planilha: [" & nomePlanilha & "] - linha: " & NumCorrigidoLinha.ToString() & " -> " & "O campo [" & itemDicionario.NomeColunaExcel & "] contém o valor [" & arrayDadosLinha(indiceColuna) & "] que não compatível com o tipo de dados esperado, está sendo esperando um valor númerico. Caso seja um valor númerico, verifique se ele não está maior do que o esperado [" & valorDecimal & "]. Verifique.")
                                                End Try

                                            Case TIPO_DADOS_BD_BIT

                                                ' Only the literal strings "0", "1" and "-1" are
                                                ' accepted. "TRUE" is written as 0 with a message.
                                                If arrayDadosLinha(indiceColuna) = "0" Or arrayDadosLinha(indiceColuna) = "1" Or arrayDadosLinha(indiceColuna) = "-1" Then
                                                    lstValoresCorpo = lstValoresCorpo & arrayDadosLinha(indiceColuna) & "|"
                                                Else
                                                    lstValoresCorpo = lstValoresCorpo & "0|"
                                                    _inconsistencias.Add("Planilha: [" & nomePlanilha & "] - linha: " & NumCorrigidoLinha.ToString() & " -> " & "O campo [" & itemDicionario.NomeColunaExcel & "] contém o valor [" & arrayDadosLinha(indiceColuna) & "] que não compatível com o tipo de dados esperado. Verifique.")
                                                End If

                                            Case TIPO_DADOS_BD_NUMERIC

                                                Try

                                                    ' Values in exponent form, for example "1.5E-05",
                                                    ' are expanded by
                                                    ' ConverterNumeroComNotacaoExponencialParaDecimal
                                                    ' and rounded by FormatNumber to the column's scale.
                                                    If arrayDadosLinha(indiceColuna).Contains("E") Then
                                                        valorDecimal = FormatNumber(ConverterNumeroComNotacaoExponencialParaDecimal(arrayDadosLinha(indiceColuna)), itemDicionario.EscalaNumerica)

                                                    Else
                                                        ' "." is turned into "," before the
                                                        ' culture-dependent conversion, which therefore
                                                        ' expects "," as the decimal separator: "12.5"
                                                        ' becomes "12,5" and then 12.5.
                                                        valorDecimal = CType(arrayDadosLinha(indiceColuna).Replace(".", ","), Decimal)
                                                    End If

                                                    ' The 100% cap applies to PercentualRetencao only
                                                    ' when that column's type resolved to numeric.
                                                    If itemDicionario.NomeColunaExcel = "PercentualRetencao" AndAlso valorDecimal > 100D Then
                                                        _inconsistencias.Add("Planilha: [" & nomePlanilha & "] - linha: " & NumCorrigidoLinha.ToString() & " -> " & "O campo [" & itemDicionario.NomeColunaExcel & "] contém o valor [" & arrayDadosLinha(indiceColuna) & "] maior que 100%. Verifique.")
                                                    End If

                                                Catch ex As Exception
                                                    ' A failed conversion writes 0 and records a
                                                    ' message.
                                                    valorDecimal = Nothing
                                                    _inconsistencias.Add("Planilha: [" & nomePlanilha & "] - linha: " & NumCorrigidoLinha.ToString() & " -> " & "O campo [" & itemDicionario.NomeColunaExcel & "] contém o valor [" & arrayDadosLinha(indiceColuna) & "] que não compatível com o tipo de dados esperado. Verifique.")
                                                End Try

                                                ' The SQL literal needs "." as separator, so "12,5"
                                                ' is written as 12.5.
                                                lstValoresCorpo = lstValoresCorpo & valorDecimal.ToString.Replace(",", ".") & "|"

                                            ' Same pattern as numeric, but exponent forms are
                                            ' parsed through Single with NumberStyles.Any, and
                                            ' there is no rounding to a scale.
                                            Case TIPO_DADOS_BD_REAL

                                                Try

                                                    If arrayDadosLinha(indiceColuna).Contains("E") Then
                                                        valorDecimal2 = New Decimal(Single.Parse(arrayDadosLinha(indiceColuna), System.Globalization.NumberStyles.Any))
                                                    Else
                                                        valorDecimal2 = arrayDadosLinha(indiceColuna).Replace(".", ",")
                                                    End If

                                                Catch ex As Exception
                                                    valorDecimal2 = Nothing
                                                    _inconsistencias.Add("Planilha: [" & nomePlanilha & "] - linha: " & NumCorrigidoLinha.ToString() & " -> " & "O campo [" & itemDicionario.NomeColunaExcel & "] contém o valor [" & arrayDadosLinha(indiceColuna) & "] que não compatível com o tipo de dados esperado. Verifique.")
                                                End Try

                                                lstValoresCorpo = lstValoresCorpo & valorDecimal2.ToString.Replace(",", ".") & "|"

                                        End Select

                                    End If

                            End Select

                            itemDicionario.Dispose()

                        End If

                    Next

                    ' Values were collected with "|" as separator. The trailing one is trimmed,
                    ' the rest become commas, and any "¦" in the text becomes "|". The result is
                    ' "INSERT ... VALUES (v1,v2);".
                    valoresColunasEmComando.Append(lstBD_Planilha & lstValoresCorpo.TrimEnd("|").Replace("|", ",").Replace("¦", "|") & ");")

                    ' Checked after each row. Once the cap is reached, later rows are skipped, but
                    ' the INSERTs already built still run below.
                    If Not ValidarTamanhoListaInconsistencias() Then
                        Exit For
                    End If

                End If

            Next

            ' All rows go to the server as one batch. A SQL error in any INSERT lands in the catch
            ' below.
            If valoresColunasEmComando.Length > 0 Then
                UAUADODBUtil.Cnuau.Execute(valoresColunasEmComando.ToString)
            End If

            Return True

        Catch ex As Exception

            ' Any exception, from conversion lookups or from the batch, becomes one generic
            ' message and a False return, which makes the caller abort the import.
            _inconsistencias.Add("A planilha importada está com um padrão diferente do suportado pelo sistema. Por favor, verifique o padrão correto no link ******")
            Return False

        End Try

    End Function

    ''' <summary>
    ''' Linear search for the map key whose DTO has this Excel name, ignoring case. Returns "" when
    ''' no DTO matches.
    ''' </summary>
    Private Function RetornarKeyPeloCampoExcelDTO(ByVal colunaExcel As String, ByVal Dicionario As Dictionary(Of String, DTOColunaExcelImportacaoDetalheImovel)) As String

        Dim KeyDoCampoExcel As String = String.Empty

        For Each item In Dicionario
            If String.Compare(item.Value.NomeColunaExcel, colunaExcel, True) = 0 Then
                KeyDoCampoExcel = item.Key
                Exit For
            End If
        Next

        Return KeyDoCampoExcel

    End Function

    ''' <summary>
    ''' Expands negative-exponent notation by hand. "1.5E-05": the mantissa "1,5" becomes 1.5 and
    ''' the exponent is 5, giving "0," &amp; "0000" &amp; "15" = "0,000015", that is 0.000015.
    ''' "-2.5E-03" gives "-0,0025".
    ''' </summary>
    Private Function ConverterNumeroComNotacaoExponencialParaDecimal(ByVal NumeroExp As String) As Decimal

        Dim NumeroDecimal As String = ""
        Dim ExpNumero As Integer = 0
        Dim PosicaoExpNumero As Integer = 0

        ' InStr is 1-based. In "1.5E-05" it returns 4, so Substring(0, 3) is "1.5" and
        ' Substring(5) is "05".
        PosicaoExpNumero = InStr(NumeroExp, "E-")

        If PosicaoExpNumero > 0 Then
            Dim ValorDecimal As Decimal = NumeroExp.Substring(0, PosicaoExpNumero - 1).Replace(".", ",")
            ExpNumero = NumeroExp.Substring(PosicaoExpNumero + "E-".Length - 1)
            NumeroDecimal = If(ValorDecimal < 0, "-", "") & "0," & StrDup(ExpNumero - 1, "0") & Math.Abs(ValorDecimal).ToString.Replace(",", "").Replace(".", "")
        Else
            ' Without "E-" the text is only converted after swapping "." for ",", which again
            ' relies on a "," decimal separator.
            NumeroDecimal = CDec(NumeroExp.Replace(".", ","))
        End If

        Return CDec(NumeroDecimal)

    End Function

    ''' <summary>
    ''' Returns False once the list has 5000 or more messages. The first time, it puts a header
    ''' message at position 0 so it is listed first.
    ''' </summary>
    Private Function ValidarTamanhoListaInconsistencias() As Boolean

        Try
            If _inconsistencias.Count >= TAMANHO_MAXIMO_LISTA_INCONSISTENCIAS Then

                If Not OcorreuErroDeLimiteDeInconsistencias Then

                    Dim mensagemInicioErros As String = String.Empty
                    mensagemInicioErros = "** O LOG DE INCONSISTÊNCIAS CHEGOU AO TAMANHO MÁXIMO PERMITIDO. ** " & vbCrLf &
                                            "POR FAVOR, RESOLVA OS TIPOS DE INCONSISTÊNCIAS ABAIXO DE FORMA " & vbCrLf &
                                            "QUE SEJA POSSÍVEL CONTINUAR O PROCESSO DE IMPORTAÇÃO."

                    _inconsistencias.Insert(0, mensagemInicioErros)

                    OcorreuErroDeLimiteDeInconsistencias = True

                End If

                Return False

            Else
                Return True
            End If

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Joins the messages one per line. An empty string means nothing was recorded.
    ''' </summary>
    Public Function BuscarInconsistenciasImportacao() As String

        Dim listaString As New StringBuilder

        Try

            For Each linha In _inconsistencias
                listaString.AppendLine(linha)
            Next

            Return listaString.ToString

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Joins the progress lines of the last import one per line, in the order they were added.
    ''' </summary>
    Public Function BuscarLogImportacao() As String

        Dim listaString As New StringBuilder

        Try

            For Each linha In _logImportacao
                listaString.AppendLine(linha)
            Next

            Return listaString.ToString

        Catch ex As Exception
            Throw
        End Try

    End Function


#End Region

End Class
End Namespace
