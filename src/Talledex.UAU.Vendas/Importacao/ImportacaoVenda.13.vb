' Validates and loads imported sales data in two ways: spreadsheet rows are checked cell by cell
' against the column definitions in DicionarioDePlanilhasDeImportacaoDeVendas and inserted one row
' at a time into a temporary table, and an XML sales file is imported together with optional
' boleto and people files. Both paths report problems by appending readable messages to the shared
' _inconsistencias list instead of stopping at the first error. ImportarVendasXML clears that list
' and then runs in a fixed order: it checks the file structure, reads the files, imports people,
' validates boletos and then sales, and only after all of that opens a transaction. Inside the
' transaction it renumbers sales if asked, writes sales, cession-of-rights history and boletos,
' then commits or rolls back. Success is reported only when _inconsistencias ends up empty.
#Region " Imports "
Imports Talledex.UAU.Comp
Imports Talledex.UAU.Infra
Imports Talledex.UAU.Vendas.DTOs
Imports System.Text
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Vendas.ObjetosDeNegocio
Imports Talledex.UAU.Comp.AtualizacoesCRM
Imports Talledex.UAU.Fiscal.VW_ComunsTributos
Imports Talledex.UAU.Fiscal
Imports System.Globalization
Imports System.Web.Script.Serialization
Imports System.Data.SqlClient
Imports System.Text.RegularExpressions
Imports Talledex.UAU.Vendas.Importacao.Funcoes
Imports Talledex.UAU.Vendas.Importacao.Coerce
Imports System.Runtime.InteropServices
Imports Talledex.UAU.Vendas.ObjetosDeNegocio.Venda
Imports System.Xml
Imports Talledex.UAU.Vendas.Utilitarios
Imports Talledex.UAU.Transacoes
Imports Talledex.UAU.Helpers.Extensoes
#End Region

Namespace Importacao
Partial Public Class ImportacaoVenda


#Region " Private Consts "

    ''' <summary>
    ''' Database type names compared with the TipoDados of each column definition in the Select Case
    ''' of ValidarEPersistirDadosEmTabelaTemporaria. They decide whether a cell is quoted as text,
    ''' formatted as a date or parsed as a number.
    ''' </summary>
    Private Const TIPO_DADOS_BD_CHAR As String = "char"
    Private Const TIPO_DADOS_BD_TEXT As String = "text"
    Private Const TIPO_DADOS_BD_NVARCHAR As String = "nvarchar"
    Private Const TIPO_DADOS_BD_REAL As String = "real"
    Private Const TIPO_DADOS_BD_BIGINT As String = "bigint"
    Private Const TIPO_DADOS_BD_BIT As String = "bit"

#End Region

#Region " Private Variables"

    ' Coleções que complementam

#End Region

#Region " Private Methods "

    ''' <summary>
    ''' Only the first run of letters in a cell reference is kept, so "AB12" gives "AB" and "A1B"
    ''' gives "A".
    ''' </summary>
    Private Function RetornarNomeDaColunaPeloNomeDaCelula(cellName As String) As String

        Dim regex As Regex = New Regex("[A-Za-z]+")
        Return regex.Match(cellName).Value

    End Function

    ''' <summary>
    ''' Looks up the new number assigned to a sale when the import renumbers sales, keyed by
    ''' company, work and old number, and falls back to the old number when no mapping exists. For
    ''' example, a map holding (1, "X", 10) -&gt; 250 returns 250 for that sale and 10 for any sale
    ''' not in the map. With an empty map the original number is always returned. The CShort/CInt
    ''' conversions throw if the values passed cannot be converted.
    ''' </summary>
    Private Function RetornarNumeroVendaImportada(ByVal dicionario As Dictionary(Of String, Integer), ByVal empresa As Object, ByVal obra As Object, ByVal numero As Object) As Integer
        Dim numeroMapeado As Integer
        If dicionario.TryGetValue(MontarKeyDoDicionarioTrocarNumeroVenda(CShort(empresa), CStr(obra), CInt(numero)), numeroMapeado) Then Return numeroMapeado
        Return CInt(numero)
    End Function

    ''' <summary>
    ''' Works in two phases. First each header column is matched to a column definition of the
    ''' sheet, and unmatched columns are set aside. Then every non-empty row is split on "|", each
    ''' kept cell is checked by its type and turned into an SQL literal, and one INSERT is executed
    ''' per row. Validation problems do not stop the row from being inserted; they only add
    ''' messages. The function returns False only when an exception escapes, and then only a generic
    ''' layout message is added.
    ''' </summary>
    Private Function ValidarEPersistirDadosEmTabelaTemporaria(ByVal NumLinha As Integer, _
                                                              ByRef arrayDadosPlan As List(Of String), _
                                                              ByVal nomeTabelaTemp As String, _
                                                              ByVal nomePlanilha As String, _
                                                              ByVal colunasDoCabecalhoPlan As List(Of String)) As Boolean

        Dim sbCampos As New StringBuilder
        Dim dicCapsDB As Dictionary(Of Integer, String)
        Dim dicCapsExistentes As Dictionary(Of Integer, String)
        Dim dicCapsDTO As Dictionary(Of Integer, String)
        Dim dicCapsDispensados As Dictionary(Of Integer, String)
        Dim campoEGrupoExcelDTO As DTOColunaExcelImportacaoVenda
        Dim sSql As String
        Dim sValues As String
        Dim blnAchouColunaNoDTO As Boolean
        Dim arrayCampos As String()
        Dim numeroLinha As Int32

        Dim valorNumerico As Decimal = 0
        Dim valorNumerico2 As Decimal = 0
        Dim valorInteiro As Decimal = 0

        ' Inicializa as variáveis internas
        dicCapsDB = New Dictionary(Of Integer, String)
        ' These three dictionaries and dicCapsDispensados are keyed by the zero-based header
        ' column index, so the index of a cell in a data row selects its definition directly.
        dicCapsExistentes = New Dictionary(Of Integer, String)
        dicCapsDTO = New Dictionary(Of Integer, String)
        dicCapsDispensados = New Dictionary(Of Integer, String)
        campoEGrupoExcelDTO = New DTOColunaExcelImportacaoVenda
        sSql = String.Empty
        sValues = String.Empty
        blnAchouColunaNoDTO = False
        numeroLinha = 0

        Try

            ' Verifica se a coluna cadastrada no DTO existe E está presente na planilha
            For indice As Integer = 0 To colunasDoCabecalhoPlan.Count - 1

                blnAchouColunaNoDTO = False
                ' Header matching ignores case, and the first definition with the same Excel
                ' column name wins because of the Exit For. If two header columns match the same
                ' definition, each index gets its own entry and the database column appears twice
                ' in the column list.
                For Each itemDTOColExcelDePlanilha In DicionarioDePlanilhasDeImportacaoDeVendas(nomePlanilha).Values
                    If String.Compare((itemDTOColExcelDePlanilha.NomeColunaExcel), (colunasDoCabecalhoPlan(indice)), True) = 0 Then
                        dicCapsExistentes.Add(indice, itemDTOColExcelDePlanilha.NomeColunaExcel)
                        dicCapsDTO.Add(indice, RetornarKeyPeloCampoExcelDTO(itemDTOColExcelDePlanilha.NomeColunaExcel, DicionarioDePlanilhasDeImportacaoDeVendas(nomePlanilha)))
                        dicCapsDB.Add(indice, itemDTOColExcelDePlanilha.NomeColunaBD)
                        blnAchouColunaNoDTO = True
                        Exit For
                    End If
                Next

                ' Caso não tenha achado um campo, salva numa coleção de campos que foram dispensados.
                If blnAchouColunaNoDTO = False Then
                    ' Cells in set-aside columns are skipped for every row, so they never reach
                    ' the INSERT statement.
                    dicCapsDispensados.Add(indice, colunasDoCabecalhoPlan(indice))
                End If

            Next

            ' The column list is built once from the matched columns. The values appended for each
            ' row must follow the same column-index order and count, or the INSERT fails and the
            ' outer handler reports the layout message.
            sSql = "INSERT INTO " & nomeTabelaTemp & " (" & String.Join(",", dicCapsDB.Values.ToArray) & ") " & " VALUES ("

            ' percorre as linhas do array com as colunas da planilha
            For i As Integer = 0 To arrayDadosPlan.Count - 1
                numeroLinha = NumLinha - arrayDadosPlan.Count + i + 1
                ' Empty rows produce no INSERT and no messages.
                If arrayDadosPlan(i).Length > 0 Then

                    ' A row with more fields than header columns has an index that is in neither
                    ' dictionary, so the lookup below throws. A row with fewer fields yields fewer
                    ' values than columns. In both cases the outer handler reports the layout
                    ' message with this row's line number.
                    arrayCampos = arrayDadosPlan(i).Split("|")
                    ' Values are collected with "|" as a separator; the separators are turned into
                    ' commas only when the statement is executed.
                    sValues = String.Empty

                    'percorre as colunas da planilha
                    For indCampo = 0 To arrayCampos.Count - 1

                        ' Se não houver inconsistência..
                        If Not dicCapsDispensados.Keys.Contains(indCampo) Then

                            ' The column definition is fetched through the key stored for this
                            ' column index during header matching.
                            campoEGrupoExcelDTO = DicionarioDePlanilhasDeImportacaoDeVendas(nomePlanilha)(dicCapsDTO(indCampo))
                            With campoEGrupoExcelDTO
                                Select Case .TipoDados
                                    ' Text types are wrapped in single quotes. Any single quote in
                                    ' the cell is replaced with an acute accent so the value
                                    ' cannot end the SQL literal early.
                                    Case ImportacaoVenda.TIPO_DADOS_BD_VARCHAR, _
                                            ImportacaoVenda.TIPO_DADOS_BD_NVARCHAR, _
                                            ImportacaoVenda.TIPO_DADOS_BD_TEXT, _
                                            ImportacaoVenda.TIPO_DADOS_BD_CHAR, _
                                            ImportacaoVenda.TIPO_DADOS_BD_NTEXT
                                        ' VARCHAR

                                        sValues &= "'" & arrayCampos(indCampo).ToString.Replace("'", "´") & "'|"
                                        ' verifica obrigatoriedade
                                        If ((campoEGrupoExcelDTO.Obrigatorio) And ((arrayCampos(indCampo).ToString Is Nothing) Or (arrayCampos(indCampo).Length = 0))) Then
                                            ' A required text cell that is empty is still inserted
                                            ' as an empty string, but a message is added.
                                            _inconsistencias.Add(String.Concat("Planilha: [" & nomePlanilha & "] - linha: ", numeroLinha.ToString, " -> ", "O campo [", campoEGrupoExcelDTO.NomeColunaExcel, "] é de preenchimento obrigatório."))
                                        End If
                                        ' verifica tamanho máximo
                                        Select Case .TipoDados
                                            ' The length limit is checked only for varchar,
                                            ' nvarchar and char. text and ntext are not limited
                                            ' here.
                                            Case ImportacaoVenda.TIPO_DADOS_BD_VARCHAR, _
                                                ImportacaoVenda.TIPO_DADOS_BD_NVARCHAR, _
                                                ImportacaoVenda.TIPO_DADOS_BD_CHAR
                                                If arrayCampos(indCampo).Length > campoEGrupoExcelDTO.TamanhoMax Then
                                                    _inconsistencias.Add(String.Concat("Planilha: [" & nomePlanilha & "] - linha: ", numeroLinha.ToString, " -> ", "O campo [", campoEGrupoExcelDTO.NomeColunaExcel, "] possui tamanho maior que o suportado [", campoEGrupoExcelDTO.TamanhoMax, "]."))
                                                End If
                                        End Select

                                    ' IsDate and Convert.ToDateTime use the current culture. A
                                    ' valid date is written as yyyy-MM-dd, so only the date part
                                    ' is stored.
                                    Case ImportacaoVenda.TIPO_DADOS_BD_DATETIME
                                        If IsDate(arrayCampos(indCampo)) Then
                                            ' DATETIME
                                            sValues &= "'" & Convert.ToDateTime(arrayCampos(indCampo)).ToString("yyyy-MM-dd") & "'|"
                                        Else
                                            ' When the value is not a date, it becomes NULL if the
                                            ' column accepts nulls, or the fixed '1900-01-01'
                                            ' otherwise, so the INSERT still has a value for this
                                            ' column.
                                            If campoEGrupoExcelDTO.AceitaNulo Then
                                                sValues &= "NULL|"
                                            Else
                                                sValues &= "'1900-01-01'|"
                                            End If
                                            ' The message depends on the case: empty and required,
                                            ' empty and not nullable, filled but not a date and
                                            ' required, or filled but not a date and optional. An
                                            ' empty optional nullable cell adds no message. For
                                            ' example, "31/02/2020" in an optional nullable column
                                            ' inserts NULL and reports the formatting message.
                                            If ((campoEGrupoExcelDTO.Obrigatorio) And ((arrayCampos(indCampo).ToString Is Nothing) Or (arrayCampos(indCampo).Length = 0))) Then
                                                _inconsistencias.Add(String.Concat("Planilha: [" & nomePlanilha & "] - linha: ", numeroLinha.ToString, " -> ", "O campo [", campoEGrupoExcelDTO.NomeColunaExcel, "] é de preenchimento obrigatório."))
                                            ElseIf ((Not campoEGrupoExcelDTO.AceitaNulo) And ((arrayCampos(indCampo).ToString Is Nothing) Or (arrayCampos(indCampo).Length = 0))) Then
                                                _inconsistencias.Add(String.Concat("Planilha: [" & nomePlanilha & "] - linha: ", numeroLinha.ToString, " -> ", "O campo [", campoEGrupoExcelDTO.NomeColunaExcel, "] deve conter uma data válida."))
                                            Else
                                                If campoEGrupoExcelDTO.Obrigatorio Then
                                                    _inconsistencias.Add(String.Concat("Planilha: [" & nomePlanilha & "] - linha: ", numeroLinha.ToString, " -> ", "O campo [", campoEGrupoExcelDTO.NomeColunaExcel, "] é de preenchimento obrigatório e não está no formato correto para a importação. A coluna referente ao campo deve ser formatada como 'texto'."))
                                                Else
                                                    If arrayCampos(indCampo).Length > 0 Then
                                                        _inconsistencias.Add(String.Concat("Planilha: [" & nomePlanilha & "] - linha: ", numeroLinha.ToString, " -> ", "O campo [", campoEGrupoExcelDTO.NomeColunaExcel, "] não está no formato correto para a importação. A coluna referente ao campo deve ser formatada como 'texto'."))
                                                    End If
                                                End If
                                            End If
                                        End If

                                    ' All remaining types are treated as numeric. An empty cell
                                    ' becomes NULL or 0 depending on AceitaNulo. A required,
                                    ' non-nullable empty cell therefore produces two messages.
                                    Case Else

                                        ' Trata números
                                        If arrayCampos(indCampo) Is Nothing Or arrayCampos(indCampo).Length = 0 Then
                                            ' Verifica obrigatoriedade ou tipo nulo
                                            If ((campoEGrupoExcelDTO.Obrigatorio) And ((arrayCampos(indCampo).ToString Is Nothing) Or (arrayCampos(indCampo).Length = 0))) Then
                                                _inconsistencias.Add(String.Concat("Planilha: [" & nomePlanilha & "] - linha: ", numeroLinha.ToString, " -> ", "O campo [", campoEGrupoExcelDTO.NomeColunaExcel, "] é de preenchimento obrigatório."))
                                            End If
                                            If campoEGrupoExcelDTO.AceitaNulo Then
                                                sValues &= "NULL|"
                                            Else
                                                sValues &= "0|"
                                                ' Se não permite nulo e não foi preenchido, salva a inconsistencia
                                                _inconsistencias.Add(String.Concat("Planilha: [" & nomePlanilha & "] - linha: ", numeroLinha.ToString, " -> ", "O campo [", campoEGrupoExcelDTO.NomeColunaExcel, "] deve conter um valor numérico válido."))
                                            End If
                                        Else
                                            With campoEGrupoExcelDTO
                                                Select Case .TipoDados
                                                    ' Integer columns are parsed as Decimal with the
                                                    ' invariant culture and NumberStyles.Float. A dot is
                                                    ' the decimal separator and an exponent is allowed,
                                                    ' so "1E3" becomes 1000, while "3,5" fails and is
                                                    ' written as 0 with a message.
                                                    Case ImportacaoVenda.TIPO_DADOS_BD_INT, ImportacaoVenda.TIPO_DADOS_BD_SMALLINT, ImportacaoVenda.TIPO_DADOS_BD_TINYINT, ImportacaoVenda.TIPO_DADOS_BD_BIGINT
                                                        If Decimal.TryParse(arrayCampos(indCampo), NumberStyles.Float, CultureInfo.InvariantCulture, valorInteiro) Then
                                                            sValues &= valorInteiro.ToString(CultureInfo.InvariantCulture) & "|"
                                                        Else
                                                            sValues &= "0" & "|"
                                                            _inconsistencias.Add(String.Concat("Planilha: [" & nomePlanilha & "] - linha: ", numeroLinha.ToString, " -> ", "O campo [", campoEGrupoExcelDTO.NomeColunaExcel, "] contém o valor [", arrayCampos(indCampo), "] que não compatível com o tipo de dados esperado. Verifique."))
                                                        End If
                                                    ' Only the exact strings "0", "1" and "-1" are
                                                    ' accepted. Text such as "true" is written as 0 and
                                                    ' reported.
                                                    Case ImportacaoVenda.TIPO_DADOS_BD_BIT
                                                        ' Só aceita 1 ou 0 ou -1
                                                        If ((arrayCampos(indCampo) = "0") Or (arrayCampos(indCampo) = "1") Or (arrayCampos(indCampo) = "-1")) Then
                                                            sValues &= arrayCampos(indCampo) & "|"
                                                        Else
                                                            sValues &= "0" & "|"
                                                            _inconsistencias.Add(String.Concat("Planilha: [" & nomePlanilha & "] - linha: ", numeroLinha.ToString, " -> ", "O campo [", campoEGrupoExcelDTO.NomeColunaExcel, "] contém o valor [", arrayCampos(indCampo), "] que não compatível com o tipo de dados esperado. Verifique."))
                                                        End If
                                                    ' Only an uppercase "E" sends the value to the
                                                    ' exponent conversion, which is then rounded to the
                                                    ' column's EscalaNumerica decimals. Otherwise dots
                                                    ' become commas and the string is converted to
                                                    ' Decimal by the implicit VB conversion, which uses
                                                    ' the current culture. Under a comma-decimal
                                                    ' culture, "12.34" becomes "12,34" and therefore
                                                    ' 12.34.
                                                    Case ImportacaoVenda.TIPO_DADOS_BD_NUMERIC

                                                        Try
                                                            If arrayCampos(indCampo).Contains("E") Then
                                                                valorNumerico = FormatNumber(ConverterNumeroComNotacaoExponencialParaDecimal(arrayCampos(indCampo)), .EscalaNumerica)
                                                            Else
                                                                valorNumerico = arrayCampos(indCampo).Replace(".", ",")
                                                            End If
                                                        Catch ex As Exception
                                                            ' Any conversion failure stores 0 for the cell and
                                                            ' reports the raw value.
                                                            valorNumerico = 0
                                                            _inconsistencias.Add(String.Concat("Planilha: [" & nomePlanilha & "] - linha: ", numeroLinha.ToString, " -> ", "O campo [", campoEGrupoExcelDTO.NomeColunaExcel, "] contém o valor [", arrayCampos(indCampo), "] que não compatível com o tipo de dados esperado. Verifique."))
                                                        End Try

                                                        ' The decimal is printed in the current culture and
                                                        ' its commas are changed back to dots, so the SQL
                                                        ' literal always uses a dot.
                                                        sValues &= valorNumerico.ToString.Replace(",", ".") & "|"

                                                    ' Exponent values are parsed as Single with
                                                    ' NumberStyles.Any in the current culture and then
                                                    ' widened to Decimal. Other values follow the same
                                                    ' comma route as numeric columns.
                                                    Case ImportacaoVenda.TIPO_DADOS_BD_REAL
                                                        Try
                                                            If arrayCampos(indCampo).Contains("E") Then
                                                                valorNumerico2 = Single.Parse(arrayCampos(indCampo), NumberStyles.Any)
                                                            Else
                                                                valorNumerico2 = arrayCampos(indCampo).Replace(".", ",")
                                                            End If
                                                        Catch ex As Exception
                                                            valorNumerico2 = 0
                                                            _inconsistencias.Add(String.Concat("Planilha: [" & nomePlanilha & "] - linha: ", numeroLinha.ToString, " -> ", "O campo [", campoEGrupoExcelDTO.NomeColunaExcel, "] contém o valor [", arrayCampos(indCampo), "] que não compatível com o tipo de dados esperado. Verifique."))
                                                        End Try

                                                        sValues &= valorNumerico2.ToString.Replace(",", ".") & "|"
                                                    Case Else
                                                End Select
                                            End With
                                        End If

                                End Select
                            End With
                            campoEGrupoExcelDTO.Dispose()
                        End If

                    Next

                    ' Valida e se houver limite de erros, sai do loop de validação
                    If ValidarTamanhoListaInconsistencias() = False Then
                        Exit For
                    End If

                    ' Each row is executed separately on the shared UAU connection. The trailing
                    ' separator is trimmed, the separators become commas, and any "¦" is written
                    ' as "|". For example, "'A'|12|NULL|" becomes "'A',12,NULL" before the closing
                    ' ");" is added.
                    Dim command As UAUADODB.Connection = Talledex.UAU.DAL.UAUADODBUtil.Cnuau
                    command.Execute(sSql & sValues.TrimEnd("|"c).Replace("|", ",").Replace("¦", "|") & ");")

                End If
            Next

            ' True means no exception occurred, not that the data is free of inconsistencies.
            ' Callers have to check _inconsistencias as well.
            ValidarEPersistirDadosEmTabelaTemporaria = True

        Catch ex As Exception
            ' Any exception lands here, including SQL errors from Execute and failed dictionary
            ' lookups. Only the line of the row being processed is reported.
            _inconsistencias.Add(String.Concat("A planilha importada está com um padrão diferente do suportado pelo sistema. Verificar dados da linha: ", numeroLinha.ToString, ". Por favor, verifique o padrão correto no Virtuau de Importação de Vendas."))
            ValidarEPersistirDadosEmTabelaTemporaria = False
        End Try

    End Function

#End Region

#Region " Public Methods "

    ''' <summary>
    ''' Returns True only when _inconsistencias is empty at the end. The transaction is opened only
    ''' after every validation has passed, and any exception rolls it back and is rethrown to the
    ''' caller.
    ''' </summary>
    Public Function ImportarVendasXML(dto As DTOImportacaoVenda, MotivoStatus As GerVenda.EnumMensagemStatusUnidade) As Boolean
        Dim vendasImportadas As List(Of ObjetosDeNegocio.Venda.Venda) = New List(Of Venda.Venda)

        Dim boletos As List(Of ObjetosDeNegocio.Boleto.Boleto) = New List(Of Boleto.Boleto)

        ' The numeric literal is implicitly converted, so the variable starts as the string "-1"
        ' before it is passed to GravarVenda.
        Dim idVendaParaComentario As String = -1

        Dim dicionarioNovaVendaDeAcordoComVendaAtual As New Dictionary(Of String, Integer)

        Dim gerVendaVal As New Validacoes.ValidacoesDaVenda
        Dim _gerVendaHist As New GerVenda
        ' The transaction manager bound to the current thread. The same instance is used for
        ' begin, commit and rollback below.
        Dim transactionMgr As TransactionMgr = TransactionMgr.ThreadTransactionMgr()

        Try

            ' Inicializa a coleção de inconsistências
            _inconsistencias.Clear()

            ' Check preliminar da estrutura do arquivo
            If Not ValidarArquivoImportacaoVendas(dto.CaminhoArquivoVenda) Then Return False
            If Not ValidarArquivoXMLImportacaoBoletos(dto.CaminhoArquivoBoleto) Then Return False


            ' Carrega as vendas e boletos contidas no arquivo XML
            If Not IsNothing(dto.CaminhoArquivoVenda) Then vendasImportadas = LerArquivoVendasXML(dto.CaminhoArquivoVenda, dto.UsuarioDaImportacao)
            If Not IsNothing(dto.CaminhoArquivoBoleto) Then boletos = LerArquivoBoleto(dto.CaminhoArquivoBoleto)
            If _inconsistencias.Count > 0 Then Return False
            ' The people file is imported only when its path ends in ".xml", in any letter case.
            ' It runs before the transaction is opened, and any result other than "OK" is kept as
            ' an inconsistency. A null or empty path is skipped silently, while any other path is
            ' reported as invalid.
            If Right(dto.CaminhoArquivoPessoa, ".xml".Length).CustomToLower.Equals(".xml") Then
                Dim strRetProc As String = New Comp.ImportaDados.GerPessoasImpDados().ImportarPessoasParaUau(dto.UsuarioDaImportacao, dto.CaminhoArquivoPessoa)
                If Not strRetProc.Equals("OK") Then
                    Me._inconsistencias.Add(strRetProc)
                Else
                    Me._logImportacao.Add("Pessoas importadas com sucesso!")
                End If
            ElseIf Not String.IsNullOrEmpty(dto.CaminhoArquivoPessoa) Then
                Me._inconsistencias.Add("Arquivo de importação de [Pessoas] não possui dados ou é inválido.")
            End If
            ' Boletos are checked in two ways: first whether their parcels and units link to the
            ' imported sales, then record by record. A blank line separates each block from
            ' earlier messages.
            If Not boletos Is Nothing AndAlso boletos.Count > 0 Then
                Dim gerBol As New Gerenciadores.GerBoleto
                ' Valida se os numeros de parcelas e unidades existem no banco de dados.
                If Not gerBol.ValideBoletosDasVendas(vendasImportadas, boletos) Then
                    ' grava inconsistencias
                    If _inconsistencias.Count > 0 Then _inconsistencias.Add(String.Empty)
                    _inconsistencias.Add("================ Inconsistências boletos Parcelas sem vínculo ================")
                    _inconsistencias.AddRange(gerBol.Inconsistencias)
                    _inconsistencias.Add("==============================================================================")
                End If
                ' Valida 1 a 1 os registros dos boletos.
                If Not gerBol.ValidarListaDeBoletos(boletos) Then
                    ' grava inconsistencias
                    If _inconsistencias.Count > 0 Then _inconsistencias.Add(String.Empty)
                    _inconsistencias.Add("================= Inconsistências boletos validações diversas ================")
                    _inconsistencias.AddRange(gerBol.Inconsistencias)
                    _inconsistencias.Add("==============================================================================")
                End If
            End If
            ' Se validou os boletos, valida as vendas
            If Not vendasImportadas Is Nothing AndAlso vendasImportadas.Count > 0 Then


                ' Sales are processed only when nothing has been reported so far, so a people or
                ' boleto problem blocks every sale.
                If _inconsistencias.Count = 0 Then

                    ' Instância o gerenciador
                    Dim gervenda As New Gerenciadores.GerVenda

                    ' Se estiver configurado para não utilizar os numeros das vendas exportadas, 
                    '   um intervalo de números são retornados pela rotina de validação
                    '   que serão mapeados para os dados contidos no XML

                    ' Caso não seja  para utilizar os CAPs, sobrecreve os declarados na importação
                    '   com os que estão configurados no sistema.
                    '   00026634 - Vendas não-migradas devem utilizar perfil CAP da empresa dona da venda
                    If Not dto.UtilizarCapsDoArquivo Then
                        ' With UtilizarCapsDoArquivo off, the CAPs in the file are replaced by
                        ' those configured in the system before validation.
                        SubstituiCapsDaVenda(vendasImportadas, dto)
                    End If
                    If Not dto.UtilizarHistoricoContabilDoArquivo Then
                        SubstituiHistoricosDaVenda(vendasImportadas, dto)
                    End If

                    Dim lPvns As List(Of Repositorio.PlanVenInfo) = New List(Of Repositorio.PlanVenInfo)

                    ' Filtrar lista de vendas importadas removendo VPs negativas. 
                    ' Devido ao Projeto TDI não foram utilizadas as VPs negativas da UAU, 
                    '   somente informação do XML
                    lPvns = gervenda.PreencherListaDeVpsNegativasListaVenda(vendasImportadas)

                    ' Bloco paralelizado para otimizar tempo de processamento com importações volumosas de vendas.
                    Parallel.ForEach(vendasImportadas, Sub(venda As Venda.Venda)

                                                           ' Trata o conteúdo da venda.
                                                           TratarCamposTextoVenda(venda)

                                                           ' Trata o conteúdo do imposto da venda.
                                                           If venda.ImpostosSpecified Then
                                                               venda.Impostos.ForEach(Sub(imposto As ImpostoDaVenda)
                                                                                          TratarCamposTextoVendasImposto(imposto)
                                                                                      End Sub)
                                                           End If

                                                           ' Trata o conteúdo do controle de comissão da venda.
                                                           If venda.ComissoesSpecified Then
                                                               venda.Comissoes.ForEach(Sub(comissao As ControleDeComissaoDaVenda)
                                                                                           TratarCamposTextoControlComiss(comissao)
                                                                                       End Sub)
                                                           End If

                                                           ' Trata o conteúdo da parcela da venda.
                                                           If venda.ParcelasSpecified Then
                                                               venda.Parcelas.ForEach(Sub(parcela As Venda.Parcela)
                                                                                          TratarCamposTextoParcela(parcela)
                                                                                      End Sub)
                                                           End If

                                                       End Sub)

                    Dim listaVendasCessaoDireito As New List(Of Venda.Venda)
                    ' Built from the _vendas field rather than from vendasImportadas. It selects
                    ' the sales whose history points to a new sale and copies only the properties
                    ' needed for the history steps after writing.
                    listaVendasCessaoDireito = (From v As Venda.Venda In _vendas
                                                Where Not v.Historico Is Nothing AndAlso v.Historico.NumNovaVenda.HasValue
                                                Select New Venda.Venda With {
                                                    .Empresa = v.Empresa,
                                                    .Obra = v.Obra,
                                                    .Numero = v.Numero,
                                                    .DataCancelamento = v.DataCancelamento,
                                                    .TipoDeVenda = v.TipoDeVenda,
                                                    .VendaVinculada = v.VendaVinculada,
                                                    .Historico = v.Historico}).ToList

                    If listaVendasCessaoDireito.Any Then
                        ' Cleared so that only messages from this cession-of-rights check are
                        ' copied into _inconsistencias.
                        _inconsistenciasVenda.Clear()

                        For Each vendaValidada In _vendas
                            _inconsistenciasVenda.AddRange(gerVendaVal.VendaCessaoDireitoEstaValida(vendaValidada, _vendas))
                        Next

                        If _inconsistenciasVenda.Count > 0 Then
                            _inconsistencias.Add("========= Inconsistências de venda de cessão de direito")
                            _inconsistencias.AddRange(_inconsistenciasVenda)
                            _inconsistencias.Add("=====================================================")
                        End If
                    End If

                    ' Writing starts only when the sales validation passes and no message was
                    ' added by the cession-of-rights check.
                    If gervenda.ValidarListaDeVendas(vendasImportadas, dto.AlterarNumeracaoDasVendas, lPvns, True, 0) AndAlso _inconsistencias.Count = 0 Then

                        ' Everything from renumbering to boleto writing happens inside this single
                        ' transaction.
                        transactionMgr.BeginTransaction()

                        ' Caso não seja para utilizar numeração origem do XML, 
                        ' configura os números de vendas e valida sequencia da venda
                        If dto.AlterarNumeracaoDasVendas Then

                            ' Gera um novo numero de venda
                            dicionarioNovaVendaDeAcordoComVendaAtual = GerarNovosNumerosParaVendas(vendasImportadas)
                            ' Atribui o novo numero de venda para a venda
                            AtualizaNumeroVenda(vendasImportadas, dicionarioNovaVendaDeAcordoComVendaAtual)
                            ' Atualiza o numeor de venda para os boletos tb (se houver)
                            If Not IsNothing(boletos) AndAlso boletos.Count > 0 Then
                                ' Boletos receive the same mapping so that their references follow
                                ' the renumbered sales.
                                AtualizaNumeroVendaNoBoleto(boletos, dicionarioNovaVendaDeAcordoComVendaAtual)
                            End If

                        End If

                        ' Se conseguir gerar o número de venda, libera para gravação
                        If gervenda.GravarVenda(vendasImportadas, dto.UsuarioDaImportacao, idVendaParaComentario, MotivoStatus) Then

                            ' A cancelled cession-of-rights sale, one with a cancellation date
                            ' after DateTime.MinValue, gets a history record of type 2. The record
                            ' links the sale's mapped number to the mapped number of its new sale.
                            ' Missing signature or cession dates are passed as DateTime.MinValue.
                            For Each venda In listaVendasCessaoDireito

                                If venda.DataCancelamento IsNot Nothing Then

                                    If venda.DataCancelamento > DateTime.MinValue Then
                                        _gerVendaHist.GerenciarGravacaoHistVenda(
                                                                                venda.Empresa,
                                                                                venda.Obra,
                                                                                RetornarNumeroVendaImportada(dicionarioNovaVendaDeAcordoComVendaAtual, venda.Empresa, venda.Obra, venda.Numero),
                                                                                dto.UsuarioDaImportacao,
                                                                                venda.DataCancelamento,
                                                                                venda.DataCancelamento,
                                                                                2,
                                                                                RetornarNumeroVendaImportada(dicionarioNovaVendaDeAcordoComVendaAtual, venda.Empresa, venda.Obra, venda.Historico.NumNovaVenda), 0.0, 0.0, 0.0, False,
                                                                                If(Not venda.Historico.DataAssinatura.HasValue, DateTime.MinValue, venda.Historico.DataAssinatura),
                                                                                If(Not venda.DataCessaoDeDireito.HasValue, DateTime.MinValue, venda.DataCessaoDeDireito))
                                    End If

                                End If

                                ' For a sale with a linked sale, both the original and the mapped
                                ' number are passed. Received amounts are moved to the receivables
                                ' history and the commission history is created.
                                If Not venda.VendaVinculada Is Nothing Then
                                    _gerVendaHist.AlterarRecebidasParaContasReceberHist(
                                        venda.Empresa,
                                        venda.Obra,
                                        venda.Numero,
                                        RetornarNumeroVendaImportada(dicionarioNovaVendaDeAcordoComVendaAtual, venda.Empresa, venda.Obra, venda.Numero))

                                    _gerVendaHist.CriarContasReceberHistComissao(
                                        venda.Empresa,
                                        venda.Obra,
                                        venda.Numero,
                                        RetornarNumeroVendaImportada(dicionarioNovaVendaDeAcordoComVendaAtual, venda.Empresa, venda.Obra, venda.Numero))
                                End If

                            Next

                            ' Grava os boletos
                            If Not IsNothing(boletos) AndAlso boletos.Count > 0 Then
                                ' Boletos are written after the sales inside the same transaction,
                                ' so they are committed or rolled back together with them.
                                Dim gerBoleto As New Gerenciadores.GerBoleto
                                gerBoleto.GravarListaDeBoletos(boletos)
                            End If


                            ' Commit happens only after GravarVenda, the history steps and the
                            ' boleto writing have all succeeded without an exception.
                            transactionMgr.CommitTransaction()

                        Else

                            ' After a rollback, each sale's personalization status is restored and
                            ' the manager's messages are added, which makes the method return
                            ' False.
                            transactionMgr.RollbackTransaction()

                            For Each itemVenda In vendasImportadas
                                gervenda.VoltarStatusOriginalPersonalizacaoInterno(itemVenda)
                            Next
                            _inconsistencias.AddRange(gervenda.Inconsistencias())

                        End If

                        ' Grava comentário de vendas importadas
                        GravarComentarioListaDeVendasImportadasXML(vendasImportadas, dto, dicionarioNovaVendaDeAcordoComVendaAtual, False)
                    Else
                        ' grava inconsistencias
                        If _inconsistencias.Count > 0 Then _inconsistencias.Add(String.Empty)
                        ' Sales validation messages are wrapped in header and footer lines, like
                        ' the boleto blocks above.
                        _inconsistencias.Add("================= Inconsistências Vendas validações diversas =================")
                        _inconsistencias.AddRange(gervenda.Inconsistencias)
                        _inconsistencias.Add("==============================================================================")
                    End If
                End If

                ' The success entry is logged only when no message was recorded at any step.
                If _inconsistencias.Count = 0 Then
                    _logImportacao.Add("Vendas importadas com sucesso!")
                End If

            End If

            Return (_inconsistencias.Count <= 0)

        Catch ex As Exception
            ' Any exception rolls back the thread transaction before being rethrown unchanged.
            transactionMgr.RollbackTransaction()
            Throw
        End Try
    End Function

    ''' <summary>
    ''' The whole document is checked against the sale XSD resource first. An empty result means the
    ''' document is valid and the sales are loaded from it. Otherwise the validation text is added
    ''' to _inconsistencias and an empty list is returned. Load and parse errors propagate to the
    ''' caller.
    ''' </summary>
    Private Function LerArquivoVendasXML(ByVal caminhoDoArquivo As String, ByVal usuario As String) As List(Of ObjetosDeNegocio.Venda.Venda)
        Dim gerVenda As New Gerenciadores.GerVenda
        Dim vendas As New List(Of Venda.Venda)
        Try
            ' carrega os XMLs
            Dim xmlPlan As New XmlDocument
            ' XmlDocument.Load throws when the file is missing or is not well-formed XML, and the
            ' exception is rethrown unchanged.
            xmlPlan.Load(caminhoDoArquivo)

            ' efetua as validações do XML
            Dim xmlstrResult As String = Utilitarios.Funcoes.ValideXmlComXsd(xmlPlan, New String() {My.Resources.VendaResource.Venda})

            If Not xmlPlan Is Nothing AndAlso String.IsNullOrEmpty(xmlstrResult) Then
                ' Carrega os dados do XML nos objetos de negócio
                vendas = CarregarListaDeVenda(xmlPlan, usuario)
            Else
                _inconsistencias.Add(xmlstrResult)
            End If

            Return vendas
        Catch ex As Exception
            Throw
        End Try
    End Function

#End Region

End Class
End Namespace
