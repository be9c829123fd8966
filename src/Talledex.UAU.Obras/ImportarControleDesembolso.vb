' Builds a blank spreadsheet template for monthly disbursement control, validates a recordset read
' from a filled sheet, and records one value per month for each company and work row.
' ImportarControleDesembolso only validates: it checks the required columns, each row's fields
' and, through a repository loaded once, whether each company and work pair exists.
' GravarImportacaoControleDesembolso then walks the rows and calls
' GravarControleDesembolsoEmpresaObra, which compares each month's actual disbursed total with the
' sheet value. Those calls queue upsert commands in the shared _sqlGravarDesembolso batch, which
' runs in a single transaction. Progress goes out through the shared ObrasEventos instance.
Imports System.Text
Imports UAUADODB
Imports Talledex.UAU.Comp.MetodosGerais
Imports Talledex.UAU.Comp.Utilitarios
Imports Talledex.UAU.Comp
Imports Talledex.UAU.Comp.Utilitarios.Excel
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Obras.Eventos
Imports Talledex.UAU.Repositorio
<ComClass()>
Public Class ImportarControleDesembolso
    Implements IDisposable

    ''' <summary>
    ''' Single event sink for the whole import; it is also handed to the SQL batch before execution,
    ''' so batch progress reaches the same listeners.
    ''' </summary>
    Private _EventosAcoesValue As New ObrasEventos
    ''' <summary>
    ''' Shared command batch: GravarControleDesembolsoEmpresaObra appends commands across all rows,
    ''' and GravarImportacaoControleDesembolso executes them together.
    ''' </summary>
    Private _sqlGravarDesembolso As New ComandosSQLNoQuery(1000000)


    Public ReadOnly Property EventosAcoesValue As ObrasEventos
        Get
            Return _EventosAcoesValue
        End Get
    End Property

    ''' <summary>
    ''' The template holds one table with five columns, and comentarios is filled in the same order
    ''' as the column list, one entry per column.
    ''' </summary>
    Public Sub GerarModeloControleDesembolso(path As String)
        Try
            Dim comentarios = New List(Of String)
            Dim dados = "ControleDesembolso"
            Dim nomesColunas = "Empresa,Obra,DataInicial,DataFinal,Valor"

            comentarios.Add("Código da empresa")
            comentarios.Add("Código da obra")
            comentarios.Add("Data inicial. Exemplo: 02/2022")
            comentarios.Add("Data final. Exemplo: 03/2022")
            comentarios.Add("Valor do período informado")

            ' Arguments are positional: dados holds the table name and nomesColunas the column
            ' list, matching GerarModeloExcel's (caminho, nomesTabelas, dados, comentarios) order.
            GerarModeloExcel(path, dados, nomesColunas, comentarios)

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' dados is a pipe-separated list of groups, each a comma-separated list of column names, and
    ''' each group becomes one DataTable named by the same-position entry of nomesTabelas. For
    ''' example, nomesTabelas "A|B" with dados "x,y|z" gives table A with columns x,y and table B
    ''' with column z; there must be at least as many names as groups, or the indexing throws.
    ''' </summary>
    Public Function GerarModeloExcel(caminho As String, nomesTabelas As String, dados As String, comentarios As List(Of String)) As ResultadoExecucao
        Try
            Dim arquivoExcel As New ArquivoExcel
            Dim planilhas As New List(Of Comp.Utilitarios.Excel.Planilha)

            Dim itensDados = dados.Split("|").ToList
            ' Zero-based index into the pipe-separated table names, advanced once per group.
            Dim nomeTabela As Integer
            Dim ds As New DataSet

            For Each linha In itensDados
                Dim itensCol = linha.Split(",").ToList
                Dim dt As New DataTable
                dt.TableName = nomesTabelas.Split("|")(nomeTabela).Trim
                For Each item In itensCol
                    dt.Columns.Add(item.Trim)
                Next
                ds.Tables.Add(dt)
                nomeTabela += 1
            Next

            ' The DataSet holds only column definitions and no rows, so the workbook gets headers
            ' alone.
            Return arquivoExcel.DataSetToExcel(ds, caminho, Nothing, comentarios)

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns an empty string when the sheet passes validation, otherwise the accumulated message
    ''' text; nothing is written to the database here.
    ''' </summary>
    Public Function ImportarControleDesembolso(dados As Recordset) As String
        Try
            Dim resultado = New ResultadoExecucao

            'executar validação.
            resultado = ValidarImportacaoControleDesembolso(dados)
            If Not resultado.Sucesso Then
                Return resultado.Mensagem
            End If
            ' Only reached when Sucesso is true, so this always yields the empty string.
            Return If(resultado.Sucesso, "", resultado.Mensagem)


        Catch ex As Exception
            Throw
        End Try
    End Function
    ''' <summary>
    ''' Validation runs in stages: first the column headers, and only if they are all present, the
    ''' per-row checks. Every row message is collected, so one pass reports all problem rows
    ''' together. The recordset is rewound at the end for reuse.
    ''' </summary>
    Private Function ValidarImportacaoControleDesembolso(dados As Recordset) As ResultadoExecucao
        Try
            Dim resultado As New ResultadoExecucao
            Dim repEmpresas = New Empresas
            Dim validarColunas As New ResultadoExecucao
            Dim mensagem As String
            Dim msgCabec As String
            Dim repObras As New Repositorio.Obras

            If dados.EOF Then Return resultado
            msgCabec = "ATENÇÃO! Planilha verificada e algumas inconsistências foram encontradas." & vbCrLf & vbCrLf

            'uso de eventos para validar o arquivo.
            EventosAcoesValue.onExecutarAcao("Validando planilha...", 10)
            'Validar as colunas da planilha
            validarColunas = ValidarColunasDados(dados)
            ' A missing column stops validation at once, since the per-row checks read those
            ' columns by name.
            If validarColunas.Sucesso = False Then
                resultado.AddMensagem(String.Concat(msgCabec, validarColunas.Mensagem))
                Return resultado
            Else
                'Continuação da validação
                resultado.Sucesso = False
            End If

            EventosAcoesValue.onExecutarAcao("Validando planilha...", 20)
            ' Loads only the obras rows for the company|work pairs found in the sheet, so
            ' ValidarEmpresaObraExiste can filter in memory instead of querying per row.
            ' ListaEmpresasObrasDaPlanilha reads the whole recordset and rewinds it, so this call
            ' must come before the loop below.
            repObras.LoadFromSqlRepository(
                $"SELECT *
                    FROM obras
                    INNER JOIN fn_ListEmpObr('{ListaEmpresasObrasDaPlanilha(dados)}', ',') emp ON emp.Empresa = Obras.Empresa_obr
                    AND emp.obra = Obras.cod_obr")

            While Not dados.EOF

                ' Throttles progress: with fewer than 20 rows every row reports, otherwise every
                ' RecordCount \ 20 rows. The value maps position p = Bookmark + 1 into 20–100. For
                ' example, with 100 rows the step is 5, and p = 50 reports 80 / 100 * 50 + 20 =
                ' 60.
                If dados.RecordCount < 20 OrElse (dados.Bookmark + 1) Mod (dados.RecordCount \ 20) = 0 Then
                    EventosAcoesValue.onExecutarAcao("Validando planilha...", (80 / dados.RecordCount * (dados.Bookmark + 1) + 20))
                End If

                ' Fully blank rows are skipped without any message.
                If LinhaVazia(dados.Fields) Then
                    dados.MoveNext()
                    Continue While
                End If

                mensagem = ""
                mensagem = ValidarColunaEmpresa(dados.Fields, repObras)
                mensagem &= ValidarColunaObra(dados.Fields, repObras)

                ' The existence check runs only when both codes passed their format checks,
                ' because the filter inserts the company code unquoted and relies on it being
                ' numeric.
                If mensagem = "" Then mensagem &= ValidarEmpresaObraExiste(dados.Fields, repObras)

                ' Dates and value are checked regardless of the code results, so one row can carry
                ' several messages.
                mensagem &= ValidarColunaDatas(dados.Fields)
                mensagem &= ValidarColunaValor(dados.Fields)

                ' Each failing row gets a header with its position, followed by its indented
                ' messages.
                If mensagem.Length > 0 Then validarColunas.AddMensagem($"Linha: {dados.Bookmark + 1}" & vbCrLf & mensagem.ToString)
                dados.MoveNext()

            End While

            ' Rewinds so the caller can read the same recordset again from the start.
            dados.MoveFirst()

            ' The header text is appended even on success, which is why ImportarControleDesembolso
            ' ignores Mensagem when Sucesso is true.
            If validarColunas.Mensagem.Length = 0 Then resultado.Sucesso = True
            resultado.AddMensagem(String.Concat(msgCabec, validarColunas.Mensagem))

            Return resultado

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Removes each required name from the list as a matching field is found; names left over are
    ''' the missing ones. Matching is exact and case-sensitive, and extra columns are ignored. A
    ''' sheet with only Empresa, Obra and Valor reports "DataInicial, DataFinal".
    ''' </summary>
    Private Function ValidarColunasDados(dados As Recordset) As ResultadoExecucao
        Try
            Dim resultado As New ResultadoExecucao
            Dim campos As New List(Of String)
            Dim pnt As Integer
            campos.Add("Empresa")
            campos.Add("Obra")
            campos.Add("DataInicial")
            campos.Add("DataFinal")
            campos.Add("Valor")
            For i = 0 To dados.Fields.Count - 1
                pnt = campos.FindIndex(Function(x) x = dados.Fields(i).Name)
                If pnt > -1 Then campos.RemoveAt(pnt)
            Next

            If campos.Count > 0 Then
                resultado.AddMensagem($"As colunas do arquivo não estão definidas conforme o modelo esperado. Está faltando as colunas: {String.Join(", ", campos.ToArray)}" & vbCrLf)
                Return resultado
            End If

            resultado.Sucesso = True

            Return resultado

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' A row is blank when every field, with Null turned into "" by the concatenation, is empty. A
    ''' recordset with zero fields also counts as blank, since 0 = 0.
    ''' </summary>
    Private Function LinhaVazia(dados As Fields) As Boolean
        Try
            Dim contador = 0
            For i = 0 To dados.Count - 1
                If dados(i).Value & "" = "" Then contador += 1
            Next
            Return contador = dados.Count
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' The first failing check decides the single message returned. The format check runs before
    ''' the character check, so an empty code gets the format message.
    ''' </summary>
    Private Function ValidarColunaEmpresa(dados As Fields, obras As Repositorio.Obras) As String
        Try
            Dim codEmp = dados("Empresa").Value & ""
            If Not CampoValido(codEmp, Comp.Enumeradores.TipoDoCampo.Numerico, 5) Then
                Return "    O código da empresa deve estar preenchido e no padrão correto. Deve ser numérico." & vbCrLf
            ElseIf Not ValidarCodigo(codEmp).Sucesso Then
                Return "    O código da empresa não deve conter espaços e/ou caracteres especiais (*, %, ', ª)" & vbCrLf
            Else
                Return ""
            End If

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Same two-stage check as the company code, but with the text field type.
    ''' </summary>
    Private Function ValidarColunaObra(dados As Fields, obras As Repositorio.Obras) As String
        Try
            Dim codObra = dados("Obra").Value & ""
            If Not CampoValido(codObra, Comp.Enumeradores.TipoDoCampo.Texto, 5) Then
                Return "    O código da obra deve estar preenchido e no padrão correto. Deve ter até 5 caracteres." & vbCrLf
            ElseIf Not ValidarCodigo(codObra).Sucesso Then
                Return "    O código da obra não deve conter espaços e/ou caracteres especiais (*, %, ', ª)" & vbCrLf
            Else
                Return ""
            End If

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' CDate is applied only after both dates pass the date-format check, and equal start and end
    ''' dates are accepted.
    ''' </summary>
    Private Function ValidarColunaDatas(dados As Fields) As String
        Try
            If Not CampoValido(dados("DataInicial").Value & "", Comp.Enumeradores.TipoDoCampo.Data) Then
                Return "    A data inicial deve estar preenchido e no padrão correto. Deve estar no formato mm/aaaa, exemplo 02/2022." & vbCrLf
            ElseIf Not CampoValido(dados("DataFinal").Value & "", Comp.Enumeradores.TipoDoCampo.Data) Then
                Return "    A data final deve estar preenchido e no padrão correto. Deve estar no formato mm/aaaa, exemplo 02/2022." & vbCrLf
            ElseIf CDate(dados("DataInicial").Value) > CDate(dados("DataFinal").Value) Then
                Return "    A data inicial deve ser menor ou igual a data final." & vbCrLf
            Else
                Return ""
            End If
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' CDbl runs only on a value already accepted as numeric, and zero is allowed.
    ''' </summary>
    Private Function ValidarColunaValor(dados As Fields) As String
        Try
            Dim valor = dados("Valor").Value & ""
            If Not CampoValido(valor, Comp.Enumeradores.TipoDoCampo.Numerico) Then
                Return "    O valor deve estar preenchido e no padrão correto. Deve ser numérico." & vbCrLf
            ElseIf CDbl(valor) < 0 Then
                Return "    O valor não deve ser negativo." & vbCrLf
            Else
                Return ""
            End If
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Produces the distinct, comma-joined "empresa|obra" list passed to fn_ListEmpObr. It applies
    ''' the same format checks as the column validators, so malformed codes never enter the SQL
    ''' text. Rows (1, A01), (1, A01), (2, B) give "1|A01,2|B".
    ''' </summary>
    Private Function ListaEmpresasObrasDaPlanilha(dados As Recordset) As String
        Try
            Dim empObr As String
            Dim lstEmp_Obr As New List(Of String)
            While dados.EOF = False
                Dim empresa As String = dados.Fields("Empresa").Value & ""
                Dim obra As String = dados.Fields("Obra").Value & ""

                If empresa = "" Or obra = "" Then
                    dados.MoveNext()
                    Continue While
                End If

                empObr = empresa & "|" & obra
                ' A pair already collected is skipped before it is validated again.
                If lstEmp_Obr.FindIndex(Function(x) x = empObr) > -1 Then
                    dados.MoveNext()
                    Continue While
                End If

                If Not CampoValido(empresa, Comp.Enumeradores.TipoDoCampo.Numerico, 5) Then
                    dados.MoveNext()
                    Continue While
                ElseIf Not CampoValido(obra, Comp.Enumeradores.TipoDoCampo.Texto, 5) Then
                    dados.MoveNext()
                    Continue While
                ElseIf Not ValidarCodigo(empresa).Sucesso Then
                    dados.MoveNext()
                    Continue While
                ElseIf Not ValidarCodigo(obra).Sucesso Then
                    dados.MoveNext()
                    Continue While
                Else
                    lstEmp_Obr.Add(empObr)
                    dados.MoveNext()
                End If
            End While
            ' Rewinds only when rows exist, leaving the recordset at its start for the caller's
            ' loop.
            If dados.RecordCount > 0 Then dados.MoveFirst()

            Return String.Join(",", lstEmp_Obr.Distinct.ToList)
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Filters the repository loaded in ValidarImportacaoControleDesembolso. The filter stays
    ''' applied after return and is replaced on the next call.
    ''' </summary>
    Private Function ValidarEmpresaObraExiste(dados As Fields, obras As Repositorio.Obras) As String
        Try
            Dim empresa As String = dados("Empresa").Value & ""
            Dim obra As String = dados("Obra").Value & ""
            obras.Filter = $"Empresa_obr = {empresa} AND cod_obr = '{obra}'"

            If obras.RowCount < 1 Then
                Return $"    A obra ""{obra}"" não está relacionada a empresa {empresa} ou não estão cadastrados no sistema." & vbCrLf
            Else
                Return ""
            End If
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Expects rows that already passed validation, since fields are converted without checks.
    ''' Every row first queues its month commands, and the batch then runs in one transaction that
    ''' is rolled back on any exception. Months whose actual total exceeds the sheet value are
    ''' skipped and listed in the returned warning, while the other months are still written.
    ''' </summary>
    Public Function GravarImportacaoControleDesembolso(rsExcel As Recordset, usuario As String) As String
        Dim conn As TransactionMgr = TransactionMgr.ThreadTransactionMgr()
        Try
            Dim sqlMensagens As New StringBuilder
            Dim bExportarEstrutura As Boolean
            Dim sqlMensagem As StringBuilder
            Dim dblValorDesemb As Double
            Dim strObra As String
            Dim empresa As Short

            If rsExcel.EOF Then Return ""

            'realizar comandos SQLs.
            bExportarEstrutura = True
            Dim percentual As Integer
            Dim linha As Integer
            Dim strDataIni As Date
            Dim strDataFim As Date
            Dim conta = rsExcel.RecordCount
            ' Row numbering starts from the same Bookmark + 1 position used in the validation
            ' messages.
            linha = rsExcel.Bookmark + 1
            While Not rsExcel.EOF
                'Obter todos os dados da planilha
                dblValorDesemb = Dbl(rsExcel.Fields("Valor").Value)
                strObra = rsExcel.Fields("Obra").Value & ""
                ' empresa is a Short, so the text is converted implicitly and values outside the
                ' Short range throw.
                empresa = rsExcel.Fields("Empresa").Value & ""
                strDataIni = CDate(rsExcel.Fields("DataInicial").Value & "")
                strDataFim = CDate(rsExcel.Fields("DataFinal").Value & "")

                'Fazer o calculo do percentual
                percentual = ((linha * 100) / conta)

                'Informação da importação
                EventosAcoesValue.onExecutarAcao($"Importando controle de desembolso da empresa {empresa} obra '{strObra}' dos meses {strDataIni.ToString("MM/yyyy")} a {strDataFim.ToString("MM/yyyy")}", percentual)

                ''Grava um desembolso para empresa e obra
                sqlMensagem = GravarControleDesembolsoEmpresaObra(strDataIni.ToString("MM/yyyy"), strDataFim.ToString("MM/yyyy"), empresa, strObra, dblValorDesemb, usuario)
                ' A non-empty builder means at least one month was rejected for this row.
                If sqlMensagem.Length Then
                    sqlMensagens.AppendLine($"Linha: {linha}")
                    sqlMensagens.AppendLine($"    Para a obra '{strObra}' o valor total desembolsado nos meses abaixo é maior que o valor inserido ({ Format(dblValorDesemb, "standard")}):")
                    sqlMensagens.AppendLine(sqlMensagem.ToString)
                    bExportarEstrutura = False
                End If

                rsExcel.MoveNext()
                linha += 1
            End While

            'Atualizar desembolso no sistema
            conn.BeginTransaction()

            ' The batch reports through the same events as the import loop.
            _sqlGravarDesembolso.EventosAcoesValue = _EventosAcoesValue
            _sqlGravarDesembolso.ExecutarComandos("Controle de desembolso", True)

            conn.CommitTransaction()

            If bExportarEstrutura = False Then
                Return "ATENÇÃO! Algumas inconsistências foram encontradas ao gravar as informações." & vbCrLf &
                            sqlMensagens.ToString
            Else
                Return ""
            End If

        Catch ex As Exception
            conn.RollbackTransaction()
            Throw
        End Try
    End Function

    ''' <summary>
    ''' qntMeses counts the steps between the two months, so the loop covers both ends: February to
    ''' April gives DateDiff 2 and three months. Each month gets its stored value and its actual
    ''' disbursed total. When the actual total is above the sheet value, the month is only reported;
    ''' otherwise an upsert is queued in the shared batch. An empty builder means every month was
    ''' queued.
    ''' </summary>
    Public Function GravarControleDesembolsoEmpresaObra(strData As Date, strDataFim As Date, empresa As Short, obra As String, dblValorDesemb As Double, usuario As String) As StringBuilder
        Try
            Dim rpsConn As SqlClientEntity = New SqlClientEntity
            Dim msgErro As StringBuilder = New StringBuilder
            Dim rsDados As Recordset
            Dim rsDadosAnt As Recordset
            Dim dtDatas As List(Of Date) = New List(Of Date)
            Dim dblValorTotal As Double
            Dim dblValorAntTotal As Double
            Dim qntMeses As Integer

            qntMeses = DateDiff(DateInterval.Month, strData, strDataFim)

            rsDadosAnt = RetornarValorAntValorTotal(empresa, obra, strData, strDataFim)

            ''obtem dados de itens desembolsados com seus respectivos valores.
            rsDados = RetornarValorDesembolsado(empresa, obra, strData, strDataFim)

            'atualizar os valores de desembolso.
            For i = 0 To qntMeses
                dtDatas.Add(strData)
                strData = DateAdd("m", 1, strData)
            Next

            For i = 0 To qntMeses
                dblValorTotal = 0
                dblValorAntTotal = 0

                ' Both recordsets key months by their first day, so the month-start dates in
                ' dtDatas match them. The same filter is applied to both.
                rsDadosAnt.Filter = $" Mes_cd =  '{dtDatas(i).ToString("dd/MM/yyyy")}'"
                rsDados.Filter = $" Mes_cd =  '{dtDatas(i).ToString("dd/MM/yyyy")}'"

                ' A month with no stored or disbursed row keeps 0.
                If rsDadosAnt.RecordCount <> 0 Then dblValorAntTotal = rsDadosAnt.Fields("Valor_cd").Value
                If rsDados.RecordCount <> 0 Then dblValorTotal = rsDados.Fields("desembolsado").Value

                ' An equal value is still accepted; only a strictly larger disbursed total blocks
                ' the write.
                If dblValorTotal > dblValorDesemb Then
                    'Não grava e exibe o levantamento
                    msgErro.AppendLine($"    Mês: {dtDatas(i).ToString("MM/yyyy")}. Valor desembolsado: {Format(CDbl(dblValorTotal), "standard")}")
                Else
                    _sqlGravarDesembolso.AdicionarComando(GravaDesembolsoObra(empresa, obra, dtDatas(i), dblValorDesemb, dblValorAntTotal, usuario))
                End If

            Next i

            Return msgErro

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Builds T-SQL that inserts the month when no row exists, or else updates it. On update, a
    ''' history row is written with the previous value, the user and today's date, but only when the
    ''' previous value is non-zero and differs. For example, stored 500 and new 800 updates to 800
    ''' and records 500; stored 800 and new 800 adds no history. Quotes are doubled in text
    ''' literals, Str writes numbers with a period decimal separator, and dates use MM/dd/yyyy.
    ''' </summary>
    Private Function GravaDesembolsoObra(empresa As Short, obra As String, mes As Date, valor As Double, valorAnterior As Double, usuario As String) As String
        Try
            obra = Replace(obra, "'", "''")
            usuario = Replace(usuario, "'", "''")
            Return $"If Not EXISTS (
                               SELECT NULL FROM CntDesembolso
                                 WHERE Empresa_cd = {empresa} 
                                 AND Obra_cd ='{obra}'
                                 AND Mes_cd = '{mes.ToString("MM/dd/yyyy")}'
                               )
                         BEGIN
                              INSERT INTO CntDesembolso (EMPRESA_CD,OBRA_CD,MES_CD,VALOR_CD)
                              VALUES ({empresa},'{obra}','{mes.ToString("MM/dd/yyyy")}',{Str(valor)})
                         END
                     ELSE
                         BEGIN
                              UPDATE CntDesembolso SET
                              VALOR_CD = {Str(valor)}
                              WHERE Empresa_cd = {empresa}
                              AND Obra_cd = '{obra}'
                              AND Mes_cd = '{mes.ToString("MM/dd/yyyy")}'
                              ;
                              IF {Str(valorAnterior)} <> 0 AND {Str(valorAnterior)} <> {Str(valor)}
                                  BEGIN
                                  INSERT INTO CntDesembolsoHist 
                                     (Empresa_cdH, Obra_cdH, Mes_cdH, UsrCad_cdH, DataCad_cdH, Valor_cdH)
                                     VALUES ({empresa}, 
                                            '{obra}', 
                                            '{mes.ToString("MM/dd/yyyy")}', 
                                            '{usuario}', 
                                            '{Format(Now, "MM/dd/yyyy")}', 
                                            {Str(CDbl(valorAnterior))})
                                  END
                         END" & vbCrLf
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns stored values for the range, with the upper bound extended to the last day of the
    ''' final month: a final month of April 2022 ends on 30/04/2022.
    ''' </summary>
    Private Function RetornarValorAntValorTotal(empresa As Short, obra As String, mesIni As Date, mesFim As Date) As Recordset
        Dim rpsConn As SqlClientEntity = New SqlClientEntity

        Dim dataI = mesIni.ToString("MM/dd/yyyy")
        Dim dataF = mesFim.ToString("MM/dd/yyyy")
        Try
            obra = Replace(obra, "'", "''")
            Return rpsConn.ExecuteSql($"SELECT CntDesembolso.Valor_cd, CntDesembolso.Mes_cd
                                    FROM CntDesembolso
                                       WHERE CntDesembolso.Empresa_cd = {empresa}
                                       AND CntDesembolso.Obra_cd = '{obra}'
                                       AND CntDesembolso.Mes_cd BETWEEN '{dataI}' AND DATEADD(day,-1,DATEADD(MONTH,1, '{dataF}'))")
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Sums actual movements per month from three sources: installments (value plus additions minus
    ''' discounts, excluding status 2), paid accounts, and entries with EntSai_es = 1. Each source
    ''' is truncated to the first day of its month via DATEADD/DATEDIFF from 0, then combined with
    ''' UNION ALL and summed again per month. The month column is aliased Mes_cd so the per-month
    ''' filter in GravarControleDesembolsoEmpresaObra applies to it.
    ''' </summary>
    Private Function RetornarValorDesembolsado(empresa As Short, obra As String, mesIni As Date, mesFim As Date) As Recordset
        Try
            Dim rpsConn As SqlClientEntity = New SqlClientEntity
            Dim dataI = mesIni.ToString("MM/dd/yyyy")
            Dim dataF = mesFim.ToString("MM/dd/yyyy")
            obra = Replace(obra, "'", "''")
            Return rpsConn.ExecuteSql($"    SELECT DtPagParc_Proc Mes_cd, SUM(Valor) desembolsado
                                        FROM (
	                                        SELECT DATEADD(month, DATEDIFF(month, 0, DtPagParc_Proc), 0) DtPagParc_Proc, SUM([ValorParc_Proc]+[AcrescParc_proc]-[DescParc_proc]) AS Valor
	                                        FROM Parc_Proc 
	                                        WHERE obra_proc = '{obra}'  
	                                        AND DtPagParc_Proc BETWEEN '{dataI}' AND DATEADD(day,-1,DATEADD(MONTH,1, '{dataF}'))
	                                        AND Parc_Proc.StatusParc_proc<>2 
	                                        AND Parc_Proc.Empresa_Proc = {empresa}
	                                        GROUP BY DATEADD(month, DATEDIFF(month, 0, DtPagParc_Proc), 0)
	                                        UNION ALL
	                                        SELECT DATEADD(month, DATEDIFF(month, 0, DataEmissao_Pag), 0) DataEmissao_Pag, Sum(ValorProc_Pag) AS Valor 
	                                        FROM ContasPagas 
	                                        WHERE ObraProc_Pag = '{obra}' 
	                                        AND DataEmissao_Pag BETWEEN '{dataI}' AND DATEADD(day,-1,DATEADD(MONTH,1, '{dataF}'))
	                                        AND ContasPagas.Empresa_Pag = {empresa}
	                                        GROUP BY DATEADD(month, DATEDIFF(month, 0, DataEmissao_Pag), 0)
	                                        UNION ALL
	                                        SELECT  DATEADD(month, DATEDIFF(month, 0, Data_es), 0) Data_es, SUM(Valor_es) AS Valor 
	                                        FROM EntSaiEmpAplic 
	                                        WHERE EntSai_es=1 
	                                        AND Obra_es = '{obra}'
	                                        AND Data_es BETWEEN '{dataI}' AND DATEADD(day,-1,DATEADD(MONTH,1, '{dataF}'))
	                                        AND Empresa_es = {empresa}
	                                        GROUP BY DATEADD(month, DATEDIFF(month, 0, Data_es), 0)
                                        ) VALORES 
                                        GROUP BY DtPagParc_Proc")
        Catch ex As Exception
            Throw
        End Try
    End Function
    ''' <summary>
    ''' Only suppresses finalization; no resources are released here.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        GC.SuppressFinalize(Me)
    End Sub
End Class
