Imports System.Text
Imports Talledex.UAU.Comp
Imports Talledex.UAU.Comp.MetodosGerais
Imports Talledex.UAU.Comp.Enumeradores
Imports Talledex.UAU.DAL.UAUADODBUtil
Imports Talledex.UAU.Repositorio
Imports UAUADODB
Imports Talledex.UAU.DAL
Imports System.Data.SqlClient
Imports Talledex.UAU.Helpers.Sistema.UAUInfra
Imports Talledex.UAU.Obras.Eventos

<ComClass()> _
Public Class GerDepreciacaoPatrimonio
    Implements IDisposable

#Region "Eventos"

    Public _EventosAcoesValue As New ObrasEventos

    Public ReadOnly Property EventosAcoesValue As ObrasEventos
        Get
            Return _EventosAcoesValue
        End Get
    End Property

#End Region

#Region "Tipos relacionados"
    Public Class DadosDepreciacao
        Public valorDepAno As Double
        Public VlrDepreciado As Double
        Public SomaItens As Double
        Public SomaTotalItens As Double
    End Class
    Public Class ValorDepreciado
        Public valorAnterior As Double
        Public patrimonio As Integer
    End Class
    Public Class DepreciacaoInsumoAnual
        Public valorMinimo As Double
        Public total As Double
    End Class
#End Region

#Region "SearchQuery"

    Private Sub SqlExecuteCommand(sql As String, tx As SqlTransaction, cn As SqlConnection)
        Try
            Dim command As New SqlCommand(sql, cn, tx)
            command.ExecuteNonQuery()

        Catch ex As Exception
            Throw
        End Try
    End Sub
    Private Shared Function DelimitarNomeTabela(tabela As String) As String
        Return "[" & If(tabela, "").Replace("]", "]]") & "]"
    End Function
    Private Sub ExcluirTabelaTemporaria(tabela As String, tx As SqlTransaction, cn As SqlConnection)
        SqlExecuteCommand(String.Format(
            "IF OBJECT_ID(N'TEMPDB..{0}',N'U') IS NOT NULL DELETE FROM {1}", 'Limpa a tabela temp da depreciação
                DelimitarNomeTabela(tabela).Replace("'", "''"), DelimitarNomeTabela(tabela)), tx, cn)
    End Sub
    Private Sub ExcluirDepreciacaoAno(tx As SqlTransaction, cn As SqlConnection)
        'Realiza a exclusão dos registro que não tem mais nenhum registro na depreciação por mês, indicando
        'que seu valor depreciado inicial foi todo recuperado.
        Try

            Dim sql = "DELETE DepreciacaoAno
                    WHERE NOT EXISTS (SELECT NULL
                                        FROM DepreciacaoMes
                                        WHERE DepreciacaoMes.NumPat_DepMes = DepreciacaoAno.NumPat_DepAno
                                        AND DepreciacaoMes.Ano_DepMes = DepreciacaoAno.Ano_DepAno)"
            SqlExecuteCommand(sql, tx, cn)

        Catch ex As Exception

            Throw
        End Try
    End Sub
    Private Function InserirDepreciacaoMes(insumo As DTOInsumosDepreciacao, ano As Integer, dataDep As Date, valorDep As Double, taxaDepMes As Double, valorDepDif As Double) As DepreciacaoMesInfo
        Dim patrimonioInfo As New DepreciacaoMesInfo

        Try
            patrimonioInfo.NumPat_DepMes = insumo.NumPatrimonio
            patrimonioInfo.Empresa_DepMes = insumo.Empresa
            patrimonioInfo.Obra_DepMes = insumo.Obra
            patrimonioInfo.NumProc_DepMes = insumo.NumProcesso
            patrimonioInfo.CodIns_DepMes = insumo.CodInsumo
            patrimonioInfo.DataDepreciacao_DepMes = dataDep.ToShortDateString
            patrimonioInfo.Ano_DepMes = ano
            patrimonioInfo.Valor_DepMes = valorDep
            patrimonioInfo.Taxa_DepMes = taxaDepMes
            patrimonioInfo.ValDiferenca_DepMes = valorDepDif
            Return patrimonioInfo
        Catch ex As Exception
            Throw
        End Try
    End Function
    Private Function ConsultarDadosDepreciacaoMensal(patrimonios As String, dataDepFinal As Date) As List(Of DepreciacaoMesInfo)
        Dim sql As New StringBuilder
        Dim depMes As New DepreciacaoMes
        Try
            sql.Append(String.Format("SELECT * FROM DepreciacaoMes WITH(NOLOCK)
                         INNER JOIN dbo.Fn_SplitForTable('{0}', ',') AS fsft
                            ON fsft.Item = NumPat_DepMes
                         WHERE DataDepreciacao_DepMes <= {1}
                         ORDER BY NumPat_DepMes, CodIns_DepMes, DataDepreciacao_DepMes DESC", patrimonios, MetodosGerais.FormatarDataBD(dataDepFinal)))
            depMes.LoadFromSqlRepository(sql.ToString)
            Return depMes.GetToList(Of DepreciacaoMesInfo)()
        Catch
            Throw
        End Try
    End Function
    Private Function ConsultarDadosDepreciacaoAnual(patrimonios As String, dataDepFinal As Date) As List(Of DepreciacaoAnoInfo)
        Dim sql As New StringBuilder
        Dim depAno As New DepreciacaoAno
        Try
            sql.Append(String.Format("SELECT * FROM DepreciacaoAno WITH(NOLOCK)
                         INNER JOIN dbo.Fn_SplitForTable('{0}', ',') AS fsft
                            ON fsft.Item = NumPat_DepAno
                         WHERE Ano_DepAno <= {1}                        
                         ORDER BY NumPat_DepAno, Ano_DepAno", patrimonios, Year(dataDepFinal)))
            depAno.LoadFromSqlRepository(sql.ToString)
            Return depAno.GetToList(Of DepreciacaoAnoInfo)()
        Catch
            Throw
        End Try
    End Function

    Public Sub CriarTabelaTempParaCalculoDepreciacao(tabela As String)
        ' Cria tabela temporária para calculo de depreciação 
        Dim cn As New SqlClientEntity
        Try

            cn.ExecuteSql(
                String.Format(
                    "IF OBJECT_ID(N'TEMPDB..{0}',N'U') IS NOT NULL DROP TABLE {1}", DelimitarNomeTabela(tabela).Replace("'", "''"),
                    DelimitarNomeTabela(tabela)))
            cn.ExecuteSql(String.Format("CREATE TABLE {0} (
                                Num_Pat int,
                                CodDeprec_Pat varchar(100),
                                PRIMARY KEY (Num_Pat)
                              );", DelimitarNomeTabela(tabela)))
        Catch
            Throw
        End Try
    End Sub

    Private Function CriarDataTableAuxiliarParaCalculoDep(tabela As String) As DataTable
        Dim table As New DataTable(tabela)

        Dim column As DataColumn
        Dim columnCodDeprec As DataColumn
        Dim pk(1) As DataColumn


        Try
            column = New DataColumn()
            column.DataType = Type.GetType("System.Int32")
            column.ColumnName = "Num_Pat"
            table.Columns.Add(column)
            columnCodDeprec = New DataColumn()
            columnCodDeprec.DataType = Type.GetType("System.String")
            columnCodDeprec.MaxLength = 100
            columnCodDeprec.ColumnName = "CodDeprec_Pat"
            table.Columns.Add(columnCodDeprec)

            pk(0) = column
            table.PrimaryKey = pk

            Return table

        Catch ex As Exception


            Throw
        End Try
    End Function

    Public Sub CriarTabelaTemporariaAuxiliarParaCalculoDep(listInsumosDep As List(Of DTOInsumosDepreciacao),
                                                           tabela As String, tx As SqlTransaction,
                                                           cn As SqlConnection)
        Dim table As DataTable
        Dim helper = New UAUBulkApi("")
        Dim sqlClient As New SqlClientEntity
        Try

            'Limpa a tabela temporária caso ela já exista
            SqlExecuteCommand(String.Format(
                "IF OBJECT_ID(N'TEMPDB..{0}',N'U') IS NOT NULL DELETE FROM {1}", DelimitarNomeTabela(tabela).Replace("'", "''"),
                DelimitarNomeTabela(tabela)), tx, cn)
            'Cria a DataTable que será a base para se definir a tabela temporária
            table = CriarDataTableAuxiliarParaCalculoDep(tabela)

            Dim patInfo As PatrimonioInfo
            For Each item In listInsumosDep.Select(Function(x) (x.NumPatrimonio, x.CodDepreciacao)).Distinct().ToList()
                patInfo = New PatrimonioInfo
                patInfo.Num_Pat = item.NumPatrimonio
                patInfo.CodDeprec_Pat = item.CodDepreciacao
                Dim row = MontarDataRowPatInfo(patInfo, table)
                table.Rows.Add(row)
            Next

            'Rotina de bulkInsert
            helper.BulkInsert(table, tabela, tx, cn, False)

        Catch ex As Exception
            Throw
        End Try
    End Sub
    Private Function BuscarListaTaxaDepreciacao2(periodo As Date, tabela As String) As List(Of DTOInsumosDepreciacao)
        Dim strSQL As New StringBuilder
        Dim sqlClient As New SqlClientEntity
        Dim rec As DataSet
        Dim insumoDep As DTOInsumosDepreciacao
        Dim taxasInsumo = New List(Of DTOInsumosDepreciacao)
        Try
            strSQL.Append(
                String.Format("SELECT DataIncid,
                                TaxaDep,
                                CodDeprec_Pat,
                                Num_Pat,
                                Valor_PatDep,
                                DataTermino_PatDep,
                                CAST((Valor_PatDep * TaxaDep / 36000.0) AS NUMERIC(30,18)) ValorDepreciacaoDiaria, -- TaxaDep / 12 / 30 / 100
                                CAST((30 * Valor_PatDep * TaxaDep / 36000.0) AS NUMERIC(30,2)) ValorDepreciacaoMensal 
                        FROM
                            (SELECT DataInicio_PatDep AS DataIncid,
                                    COALESCE(Taxa_PatDep, 0) AS TaxaDep,
                                    p.CodDeprec_Pat,
                                    p.Num_Pat,
                                    isnull(Valor_PatDep, 0) AS Valor_PatDep,
                                    DataTermino_PatDep
                             FROM Patrimonio p with(nolock)
                             INNER JOIN PatrimonioDepreciacao with(nolock) ON PatrimonioDepreciacao.NumPat_PatDep = p.Num_Pat
                             INNER JOIN {0} pat with(nolock) ON pat.CodDeprec_Pat = p.CodDeprec_Pat COLLATE SQL_Latin1_General_CP1_CI_AI
                                AND pat.Num_Pat = p.Num_Pat
                             ) AS Tabela
                        WHERE DataIncid <= {1}
                        ORDER BY Num_Pat, CodDeprec_Pat, DataIncid", DelimitarNomeTabela(tabela), FormatarDataBD(periodo)))


            rec = ConverterRecordSetToDataSet(sqlClient.LoadSqlRecordset(strSQL.ToString, Nothing))

            For Each rTax As DataRow In rec.Tables(0).AsEnumerable

                insumoDep = New DTOInsumosDepreciacao With {
                    .DataIncidencia = Format(rTax.Item("DataIncid"), "dd/MM/yyyy"),
                    .DataTermino = Format(rTax.Item("DataTermino_PatDep"), "dd/MM/yyyy"),
                    .Taxa = rTax.Item("TaxaDep"),
                    .CodDepreciacao = rTax.Item("CodDeprec_Pat"),
                    .NumPatrimonio = rTax.Item("Num_Pat"),
                    .ValorCompra = rTax.Item("Valor_PatDep"),
                    .ValorDepreciacaoDiaria = rTax.Item("ValorDepreciacaoDiaria"),
                    .ValorDepreciacaoMensal = rTax.Item("ValorDepreciacaoMensal"),
                    .ValorRestante = rTax.Item("Valor_PatDep")
                }
                taxasInsumo.Add(insumoDep)
            Next

            Return taxasInsumo

        Catch ex As Exception
            Throw
        End Try

    End Function
    Private Function MontarDataRowPatInfo(patInfo As PatrimonioInfo, tablePatInfo As DataTable) As DataRow
        Try
            Dim table As DataTable = tablePatInfo
            Dim row As DataRow

            row = table.NewRow()
            With patInfo
                row("Num_Pat") = .Num_Pat
                row("CodDeprec_Pat") = .CodDeprec_Pat
            End With
            Return row

        Catch ex As Exception
            Throw


        End Try
    End Function
    Private Function ConverterRecordsetInsumosParaListaDTO(insumos As Recordset,
                                                           listPat As List(Of PatrimonioInfo)) _
                                                           As List(Of DTOInsumosDepreciacao)
        Dim listDTO = New List(Of DTOInsumosDepreciacao)
        Dim objDTO As DTOInsumosDepreciacao
        Try
            Dim rec As DataSet = ConverterRecordSetToDataSet(insumos)
            For Each row As DataRow In rec.Tables(0).AsEnumerable


                If listPat.FindIndex(Function(x) x.Num_Pat = row("NumPat") AndAlso
                                                     x.Obra_Pat = row("Obra_tmp")) <> -1 Then
                    objDTO = New DTOInsumosDepreciacao With {
                       .CodDepreciacao = row("CodDep"),
                       .CodInsumo = row("CodIns_tmp"),
                       .CodPatrimonio = If(row("CodPat") Is DBNull.Value, "", row("CodPat")),
                       .DataAquisicao = Format(row("DataAquisicao"), "dd/MM/yyyy"),
                       .DescricaoEmpresa = row("Desc_Emp"),
                       .DescricaoInsumo = row("Descr_ins"),
                       .DescricaoObra = row("Descr_obr"),
                       .Empresa = row("Empresa_tmp"),
                       .NumPatrimonio = row("NumPat"),
                       .NumProcesso = row("Processo"),
                       .Obra = row("Obra_tmp"),
                       .Taxa = row("Taxa"),
                       .ValorCompra = row("ValorCompra_tmp"),
                       .ValorDepAnterior = row("ValorDepAnterior")
                    }
                    If row("DataMaxDep") IsNot DBNull.Value Then
                        objDTO.DataMaxDep = Format(row("DataMaxDep"), "dd/MM/yyyy")
                    End If


                    listDTO.Add(objDTO)
                End If

            Next
            Return listDTO

        Catch ex As Exception
            Throw
        End Try
    End Function

    Private Sub ExcluirDepreciacaoMes(empresasObras As String, patrimonios As String, periodoInicial As Date, tx As SqlTransaction, cn As SqlConnection)
        ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        ' Excluir depreciações mês
        ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        Dim ger As New GerObras
        Dim sql As New StringBuilder
        Try
            Dim sqlWhere As String
            sqlWhere = ger.MontaWhereEmpresaEObras("Empresa_DepMes", "Obra_DepMes", empresasObras)

            ' DepreciacaoMes
            sql.Append(String.Format("DELETE dm FROM DepreciacaoMes as dm
                         INNER JOIN dbo.Fn_SplitForTable('{0}', ',') AS fsft
                            ON fsft.Item = NumPat_DepMes
                         WHERE DataDepreciacao_DepMes >= {1}
                           AND ({2})", patrimonios, FormatarDataBD(periodoInicial), sqlWhere))
            SqlExecuteCommand(sql.ToString, tx, cn)
        Catch
            Throw
        End Try
    End Sub

    Private Sub ExcluirDepreciacaoAnoPorPeriodo(periodoInicial As Date, tx As SqlTransaction, cn As SqlConnection)
        Dim sql As New StringBuilder
        Try
            sql.Append(String.Format("DELETE FROM DepreciacaoAno
                                        WHERE Ano_DepAno >= {0}
                                          AND NOT EXISTS (SELECT NULL FROM DepreciacaoMes WHERE NumPat_DepAno = NumPat_DepMes AND Ano_DepAno = Ano_DepMes)", Year(periodoInicial)))
            SqlExecuteCommand(sql.ToString, tx, cn)
        Catch
            Throw
        End Try
    End Sub

#End Region

#Region "Regras"
    Private Sub AjustarDataIncidencia(taxasDoInsumo As List(Of DTOInsumosDepreciacao), dataAquisicao As Date)
        Try
            For Each item In taxasDoInsumo
                If item.DataIncidencia < dataAquisicao AndAlso item.DataTermino >= dataAquisicao Then
                    item.DataIncidencia = dataAquisicao
                End If
            Next

        Catch ex As Exception


            Throw
        End Try

    End Sub
    Public Sub DepreciarMes(empresasObras As String, patrimonios As String, periodoInicial As Date,
                            periodoFinal As Date, insumos As Recordset, tabela As String, frmtTotal As String,
                            ByRef strTaxaZerada As String, ByRef empData As String)
        Dim CNdados As System.Data.SqlClient.SqlConnection
        Dim tx As SqlTransaction

        Dim listPat = New List(Of PatrimonioInfo)
        Dim listInsumos As List(Of DTOInsumosDepreciacao)
        Dim listInsumosDep As List(Of DTOInsumosDepreciacao)
        Dim contAno As Integer
        Dim dataDep As Date
        Dim ano As Integer
        Dim anoStr As String


        Dim listDepreciacaoAno = New List(Of DepreciacaoAnoInfo)
        Dim listDepreciacaoAnoCriar = New List(Of DepreciacaoAnoInfo)
        Dim listDepreciacaoMes As List(Of DepreciacaoMesInfo)
        Dim listDepreciacaoMesCriar = New List(Of DepreciacaoMesInfo)
        Dim msgTaxaZerada = New StringBuilder
        Dim listEmdData = New List(Of String)
        Dim patrimonioEntity As Patrimonio

        Dim depAnoInfo As DepreciacaoAnoInfo
        Dim listInsumoDepFiltrada As List(Of DTOInsumosDepreciacao)
        Dim valorInsumoAnterior As Double
        Dim taxa As Double
        Dim valorInsumoAtual As Double

        Dim dataMaxDep As Date
        Dim qtdeMeses As Integer
        Dim ultimaDepMes As DepreciacaoMesInfo
        Dim bulk = New UAUBulkApi("")


        CNdados = OPENSqlConnectionADONET(New SqlConnection)

        tx = CNdados.BeginTransaction

        Try
            ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
            ' Retirando a inativa ou futura
            ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
            patrimonioEntity = New Patrimonio
            patrimonioEntity.LoadFromSqlRepository($"SELECT * FROM Patrimonio
                                                INNER JOIN dbo.Fn_SplitForTable('{If(patrimonios, "").Replace("'", "''")}', ',') AS fsft
                                                ON fsft.Item = Num_pat
													WHERE Patrimonio.Status_Pat NOT IN (0, 5)
													AND Depreciar_Pat = 1")
            listPat = patrimonioEntity.GetToList(Of PatrimonioInfo)()
            ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
            ' Alterar a string de patrimonio depois dos patrimonios terem sido filtrados
            ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
            patrimonios = String.Join(",", listPat.Select(Function(x) x.Num_Pat))


            ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
            ' excluir dep mes e dep ano
            ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
            _EventosAcoesValue.onExecutarAcao("Excluindo depreciação mês e ano...")

            ExcluirDepreciacaoMes(empresasObras, patrimonios, periodoInicial, tx, CNdados)
            ExcluirDepreciacaoAnoPorPeriodo(periodoInicial, tx, CNdados)
            ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
            ' Obter lista de depreciação mensal e anual
            ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
            _EventosAcoesValue.onExecutarAcao("Obtendo lista de depreciacao mensal dos patrimônios...")

            listDepreciacaoMes = ConsultarDadosDepreciacaoMensal(patrimonios, periodoFinal)

            _EventosAcoesValue.onExecutarAcao("Obtendo lista de depreciacao anual dos patrimônios...")

            listDepreciacaoAno = ConsultarDadosDepreciacaoAnual(patrimonios, periodoFinal)

            'Obtêm os insumos(materiais) da depreciação sendo esses únicos para cada obra e Empresa
            ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
            ' Obter lista de insumos
            ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
            _EventosAcoesValue.onExecutarAcao("Obtendo lista de insumos...")
            listInsumosDep = ConverterRecordsetInsumosParaListaDTO(insumos, listPat)
            listInsumosDep = (From i In listInsumosDep Order By i.NumPatrimonio, i.CodInsumo).ToList()
            CriarTabelaTemporariaAuxiliarParaCalculoDep(listInsumosDep, tabela, tx, CNdados)

            ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
            ' Obter lista de taxas
            ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
            'Obtem lista de taxas por período. Quando ocorre alterações de taxas para patrimonios que já estão depreciando,
            'é registrado os periodos das taxas e todos os meses que a taxa mudar será calculado a depreciação seguindo esses dados.
            ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
            '  Obtem lista de taxas de depreciação de todos os patrimônios da tabela temporária
            '  e buscando todas as taxas por data de inicio e fim, assim se sabe a taxa a ser usada por periodo
            _EventosAcoesValue.onExecutarAcao("Obtendo lista de taxas de depreciação...")
            listInsumos = BuscarListaTaxaDepreciacao2(RetornaInicioFimMes(TipoDataRetorno.FinalMes, periodoFinal),
                                                          tabela)


            ''''''''''''''''''''''''''''''''''''''''''''
            ' Depreciando
            ''''''''''''''''''''''''''''''''''''''''''''
            _EventosAcoesValue.onExecutarAcao("Depreciando insumos...", 1, listInsumosDep.Count)

            Dim contador_progress = 0 'Contador Usado para retornar o progresso do componente

            For Each insumoDep In listInsumosDep
                contador_progress += 1
                If contador_progress Mod 1000 = 0 Then
                    _EventosAcoesValue.onExecutarAcao("Depreciando insumos...", contador_progress,
                                                                listInsumosDep.Count)
                End If

                '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
                ' Obter lista de taxas de depreciação específica do insumo
                '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
                listInsumoDepFiltrada = listInsumos _
                    .Where(Function(x) x.CodDepreciacao = insumoDep.CodDepreciacao AndAlso
                                        x.NumPatrimonio = insumoDep.NumPatrimonio).ToList()


                If listInsumoDepFiltrada.Count = 0 Then

                    ' Se não tem taxa para o insumo, gera a mensagem de taxa zerada para o mês
                    ' seguinte ao período inicial, caso seja posterior à aquisição

                    dataDep = DateAdd(DateInterval.Month, 1, periodoInicial)
                    ' Verificar se o mês posterior ao selecionado é depois da aquisição
                    If (dataDep > Format(insumoDep.DataAquisicao, "MM/yyyy")) Then
                        msgTaxaZerada.AppendLine(MensagemTaxaZeradaMes(insumoDep, dataDep))
                    End If
                Else

                    'Garantir que esse insumo so tenha uma taxa por insumo
                    listInsumoDepFiltrada = listInsumoDepFiltrada.Take(1).ToList()
                    AjustarDataIncidencia(listInsumoDepFiltrada, insumoDep.DataAquisicao)


                    'Obtendo a ultimadep para saber o valor inicial de cada insumo para o mes vigente e saber
                    'quais só serão depreciados o valorRestante proporcional dos dia do mês ou meses que faltam
                    'se há depreciação ao primeiro Ano de Depreciação devido a aquissição do patrimônio não foi no inicio do mes.
                    ultimaDepMes = ObterUltimaDepreciacaoDoPatrimonio(listDepreciacaoMes, insumoDep.NumPatrimonio,
                                                                      periodoInicial)
                    dataMaxDep = periodoInicial
                    qtdeMeses = DateDiff(DateInterval.Month, dataMaxDep, periodoFinal)
                    qtdeMeses = qtdeMeses + 1
                    taxa = 0
                    valorInsumoAnterior = 0
                    valorInsumoAtual = 0


                    If IsNothing(ultimaDepMes) Then
                        'Caso não haja depreciação anterior o sistema irá calcular pelo proporcional
                        'Pelos dias do mês a partir da data de incidencia da taxa
                        valorInsumoAnterior = CalcularDepreciacaoMesesAntPeriodoInicial(listInsumoDepFiltrada,
                                                                                        dataMaxDep, frmtTotal,
                                                                                        valorInsumoAtual, False)
                    Else
                        'Cada vez que muda o ano o sistema irá listar no mínimo/sempre um registro
                        'O ideal é chamar a função apenas uma vez por ano e caso valha para o ano acumular
                        'o valor ACUM do ano para fins de alimentar os cabeçalhos e nos dados de depreciacao
                        'dos insumos
                        If Year(ultimaDepMes.DataDepreciacao_DepMes) < Year(dataMaxDep) AndAlso
                            DateDiff(DateInterval.Month, ultimaDepMes.DataDepreciacao_DepMes, dataMaxDep) > 1 Then
                            valorInsumoAnterior = CalcularDepreciacaoMesesAntPeriodoInicial(listInsumoDepFiltrada,
                                                                 dataMaxDep, frmtTotal, valorInsumoAtual, True,
                                                                 DateAdd(DateInterval.Month, 1,
                                                                         ultimaDepMes.DataDepreciacao_DepMes),
                                                                 ultimaDepMes.Valor_DepMes)

                        Else
                            valorInsumoAtual = ultimaDepMes.Valor_DepMes
                            listInsumoDepFiltrada(0).ValorRestante = valorInsumoAtual
                        End If
                    End If

                    contAno = Year(dataMaxDep)


                    'Caso a depreciação anual não exista. Obs. a lista consultada abaixo é usada como um dicionário
                    '                                         para a primeira inserção de cada ano
                    If listDepreciacaoAno.FindIndex(Function(x) x.NumPat_DepAno = insumoDep.NumPatrimonio AndAlso
                                                                x.Ano_DepAno = contAno) = -1 Then

                        If New DateTime(periodoInicial.Year, periodoInicial.Month, 1) < New DateTime(listInsumoDepFiltrada(0).DataIncidencia.Year, listInsumoDepFiltrada(0).DataIncidencia.Month, 1) Then
                            depAnoInfo = CriarInfoAno(insumoDep, Year(periodoInicial), 0, frmtTotal)
                        Else
                            'Cria o valor depreciado no primeiro ano de depreciação anual 
                            depAnoInfo = CriarDepreciacaoPrimeiroAno(insumoDep, listInsumoDepFiltrada,
                                                                            dataMaxDep,
                                                                            periodoFinal, valorInsumoAnterior, frmtTotal)
                        End If

                        listDepreciacaoAnoCriar.Add(depAnoInfo)


                    End If

                    ' Para cada mes depreciar
                    For count As Integer = 0 To qtdeMeses - 1 'Para cada mês que deva ser depreciado.
                        'Obtém a data do mês a ser depreciado
                        dataDep = DateAdd(DateInterval.Month, count, dataMaxDep)

                        'Verifica se houve alteração de ano durante a depreciação que esta sendo calculada
                        ano = Year(dataDep)
                        anoStr = CDate(Format(dataDep, "MM/yyyy"))

                        ' Criar depreciação anual
                        If contAno <> ano AndAlso Month(dataDep) = 1 Then
                            'Caso a depreciação anual não exista.
                            listDepreciacaoAnoCriar.Add(CriarInfoAno(insumoDep, ano, valorInsumoAtual, frmtTotal))
                        End If


                        'Caso o mês calculado seja maior que a data máxima para depreciação desse insumo ele não irá
                        'calcular a depreciação.
                        If insumoDep.DataMaxDep <> #12:00:00 AM# AndAlso CDate(anoStr) > Format(insumoDep.DataMaxDep, "MM/yyyy") Then
                            Exit For
                        End If

                        ' Calcular depreciação mensal
                        Dim valorDepMes As Double

                        'valorInsumoAtual é preenchido por referência com o valor atual do insumo
                        valorDepMes = CalcularDepreciacaoMes(insumoDep, listInsumoDepFiltrada, dataDep, frmtTotal, taxa,
                                     valorInsumoAtual)

                        If valorDepMes = 0 Then


                            'A data deve ser maior que a data de aquisição e maior que a digitada pelo usuário para não 
                            'gerar taxas zeradas em meses já depreciados
                            If dataDep > Format(insumoDep.DataAquisicao, "MM/yyyy") AndAlso
                                   dataDep >= periodoInicial Then
                                'Caso o cálculo seja 0 significa que não tem taxa e então será mensagem de taxa zerada
                                msgTaxaZerada.AppendLine(MensagemTaxaZeradaMes(insumoDep, dataDep))
                            End If
                        Else

                            listDepreciacaoMesCriar.Add(InserirDepreciacaoMes(insumoDep, ano, dataDep, valorInsumoAtual,
                                                                              taxa, valorDepMes))

                            ' Montar emp-data para depreciação especial
                            If Not listEmdData.Contains($"{insumoDep.Empresa}, {dataDep.ToShortDateString}") Then _
                                    listEmdData.Add($"{insumoDep.Empresa}, {dataDep.ToShortDateString}")

                        End If
                    Next

                End If

            Next

            _EventosAcoesValue.onExecutarAcao("Gravando depreciação anual e mensal...")

            'Realizar a inserção dos dados da depreciação ano e mensal nas tabelas DepreciaçãoAno e DepreciaçãoMes
            bulk.BulkInsertByListInfo(listDepreciacaoAnoCriar, "DepreciacaoAno", tx, CNdados, False)
            bulk.BulkInsertByListInfo(listDepreciacaoMesCriar, "DepreciacaoMes", tx, CNdados, False)

            'junta as empresas com as datas para apresentar no final da rotina
            empData = String.Join(";", listEmdData)

            _EventosAcoesValue.onExecutarAcao("Excluindo depreciação ano...")

            ExcluirDepreciacaoAno(tx, CNdados)
            ExcluirTabelaTemporaria(tabela, tx, CNdados)
            strTaxaZerada = msgTaxaZerada.ToString


            tx.Commit()
            _EventosAcoesValue.onExecutarAcao("Fim cálculo de depreciação.")

        Catch ex As Exception
            tx.Rollback()

            Throw
        Finally
            CNdados.Close()
        End Try

    End Sub

    Private Function ObterUltimaDepreciacaoDoPatrimonio(listDepreciacaoMes As List(Of DepreciacaoMesInfo),
                                                        numPatrimonio As Integer, periodoInicial As Date) As _
        DepreciacaoMesInfo

        Try
            If listDepreciacaoMes.Count = 0 Then Return Nothing
            Dim lista = listDepreciacaoMes.Where(Function(x) x.NumPat_DepMes = numPatrimonio AndAlso
                                                             x.DataDepreciacao_DepMes < periodoInicial).ToList()
            If lista.Count = 0 Then Return Nothing
            Return (From l In lista Order By l.DataDepreciacao_DepMes Descending).FirstOrDefault()

        Catch ex As Exception
            Throw
        End Try


    End Function

    ''' <summary>
    ''' Efetuar a criação das informações a serem gravadas na tabela de depreciação por 
    ''' exercício (ano)
    ''' </summary>
    ''' <param name="insumo">Informações do insumo temporário que possuirá a depreciação</param>
    ''' <param name="ano">Ano inicial para criação da informação</param>
    ''' <param name="valor">Valor da depreciação</param>
    ''' <returns>Retorno de um objeto contendo uma nova informação para ser inserida</returns>
    Private Function CriarInfoAno(insumo As DTOInsumosDepreciacao, ano As Integer, valor As Double, frmtTotal As String) _
        As DepreciacaoAnoInfo
        Dim patrimonioInfo As New DepreciacaoAnoInfo

        Try
            patrimonioInfo.NumPat_DepAno = insumo.NumPatrimonio
            patrimonioInfo.Ano_DepAno = ano
            patrimonioInfo.UsrCad_DepAno = ContextoSeguranca.UsuarioUAU
            patrimonioInfo.DataCad_DepAno = Date.Now.ToShortDateString
            patrimonioInfo.Valor_DepAno = Convert.ToDouble(Format(valor, frmtTotal))
            Return patrimonioInfo
        Catch ex As Exception
            Throw
        End Try
    End Function
    Private Function MensagemTaxaZeradaMes(insumo As DTOInsumosDepreciacao, dataDep As Date) As String
        Dim sb As New StringBuilder
        Try
            sb.AppendLine(String.Format(
                "Não foi possivel depreciar o patrimônio abaixo porque sua taxa de depreciação '{0}' está zerada para o mês de referência {1}.",
                insumo.CodDepreciacao, Format(dataDep, "MM/yyyy")))
            sb.AppendLine($"Empresa: {insumo.Empresa} - {insumo.DescricaoEmpresa}")
            sb.AppendLine($"Obra: {insumo.Obra} - {insumo.DescricaoObra}")
            sb.AppendLine($"Insumo: {insumo.CodInsumo} - {insumo.DescricaoInsumo}")
            sb.AppendLine($"Cód. patrimônio: {insumo.CodPatrimonio}")
            sb.AppendLine(" ")
            Return sb.ToString
        Catch ex As Exception
            Throw
        End Try
    End Function

    Private Function CalcularDepreciacaoMes(insumo As DTOInsumosDepreciacao,
                                            taxasDoInsumo As List(Of DTOInsumosDepreciacao),
                                            dataDep As Date, frmtTotal As String,
                                            ByRef taxaDoMes As Double,
                                            ByRef valorAtualInsumo As Double) As Double
        Try
            Dim dataInicioDoMes As Date
            Dim dataFimDoMes As Date
            Dim dias As Short
            Dim valorDepreciado As Double
            Dim valorDepreciarPorTaxa As Double
            Dim ultimoDiaDoMes As Short
            Dim taxaInicial As Double
            Dim count As Integer
            count = 0
            valorDepreciado = 0

            ' Obter dados de período da depreciação
            '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''

            If dataDep < insumo.DataAquisicao Then
                'Caso o mês selecionado seja menor que o mês de aquisição a depreciação será igual
                'ao valor inicial não sofrendo nenhum valor de depreciação
                If CDate(Format(dataDep, "MM/yyyy")) < Format(insumo.DataAquisicao, "MM/yyyy") Then
                    Return 0
                Else
                    dataDep = insumo.DataAquisicao
                End If
            End If

            '' Data inicial da depreciação
            dataInicioDoMes = dataDep

            'Verificar caso o usuário queira depreciar com data igual ao mês e ano da data máxima de depreciação do 
            'patrimônio ou seja igual ao mês da data máxima para depreciação e não depreciar os valores restantes até esse dia
            If insumo.DataMaxDep <> #12:00:00 AM# AndAlso
                dataDep = Format(insumo.DataMaxDep, "MM/yyyy") Then
                dataFimDoMes = insumo.DataMaxDep
                ultimoDiaDoMes = Microsoft.VisualBasic.Day(insumo.DataMaxDep)
            Else
                '' Data final da depreciação
                dataFimDoMes = RetornaInicioFimMes(TipoDataRetorno.FinalMes, dataDep)

                ' Virar o último dia para ser contabilizado no 
                ' último valor de depreciação de um patrimônio no mês
                ultimoDiaDoMes = 30
            End If


            ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
            ' Depreciar mês de acordo com as taxas de depreciação do insumo
            ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''

            For Each taxa In taxasDoInsumo
                If (taxa.DataIncidencia <= dataDep AndAlso taxa.DataTermino >= dataDep) OrElse
                    (taxa.DataIncidencia <= dataFimDoMes AndAlso taxa.DataIncidencia >= dataDep) Then

                    If taxa.DataTermino <= dataFimDoMes Then
                        'Caso a data seja menor que o último dia do mês a depreciação será do restante das datas para o mês
                        'vigente da depreciação levando em conta a data inicial informada pelo
                        'sistema ser diferente de 30 dias aproximadamente
                        valorDepreciarPorTaxa = taxa.ValorRestante
                        dataInicioDoMes = DateAdd(DateInterval.Day, 1, taxa.DataTermino)
                    Else
                        If Microsoft.VisualBasic.Day(dataInicioDoMes) = 1 Then
                            dias = ultimoDiaDoMes
                        Else
                            dias = ultimoDiaDoMes - Microsoft.VisualBasic.Day(dataInicioDoMes)
                        End If
                        If dias < 0 Then dias = 0

                        valorDepreciarPorTaxa = CDbl(Format(dias * taxa.ValorDepreciacaoDiaria, frmtTotal))

                    End If
                    If taxa.ValorRestante - valorDepreciarPorTaxa < 0.0 Then
                        valorDepreciarPorTaxa = taxa.ValorRestante
                        taxa.ValorRestante = 0.0
                    Else
                        taxa.ValorRestante -= valorDepreciarPorTaxa
                    End If
                    valorDepreciado += valorDepreciarPorTaxa
                    taxaInicial = taxa.Taxa / 1200
                    valorAtualInsumo = taxa.ValorRestante

                    count += 1
                End If
            Next

            If count > 1 Then
                taxaDoMes = valorDepreciado / insumo.ValorCompra
            Else
                taxaDoMes = taxaInicial
            End If
            Return valorDepreciado
        Catch ex As Exception
            Throw
        End Try


    End Function

    ''' <summary>
    ''' Verificar qual a depreciação anual que deve ser contabilizada no primeiro ano de depreciação
    '''  caso a data de aquisição difere da data inicial do exercício.
    ''' </summary>
    ''' <param name="taxasDoInsumo">Taxas que deverão ter seu valor depreciado</param>
    ''' <param name="periodoInicial">Data inicial para depreciação</param>
    ''' <param name="periodoFinal">Data final para depreciação</param>
    ''' <param name="depRetroativo">Valor depreciação retroativo</param>
    ''' <returns>Retorna uma classe contendo a depreciação anual daquele ano</returns>
    Private Function CriarDepreciacaoPrimeiroAno(insumo As DTOInsumosDepreciacao,
                                                 taxasDoInsumo As List(Of DTOInsumosDepreciacao),
                                                 periodoInicial As Date, periodoFinal As Date,
                                                 depRetroativo As Double, frmtTotal As String) _
        As DepreciacaoAnoInfo
        Try
            Dim anoInicial As Integer
            Dim anoFinal As Integer
            Dim valorDep As Double

            If taxasDoInsumo.Count = 0 Then
                Return Nothing
            Else
                'Caso a taxa de incidencia esteja no ano selecionado retorna sua depreciação primeira anual
                'Caso a depreciação não tenha que ser feita retroativa, passa então a incidencia do 
                'período inicial e final para identificar os anos a serem calculados.

                anoInicial = Year(insumo.DataAquisicao)
                anoFinal = Year(periodoInicial)

                'Por padrão ele só irá criar para o primeiro ano selecionado já que é feita a expansão do exercício
                'se a data informada é diferente do primeiro dia do exercício

                valorDep = insumo.ValorCompra - depRetroativo

                Return CriarInfoAno(insumo, anoFinal, valorDep, frmtTotal)

            End If

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Caso a depreciação tenha sido feita com data retroativa para o primeiro ano de exercício fora do período
    '''  entre o intervalo inicial e final para depreciação
    ''' </summary>
    ''' <param name="taxasDoInsumo">Taxas que deverão ter seu valor depreciado</param>
    ''' <param name="periodoInicial">Data inicial para depreciação</param>
    ''' <param name="retroativoParcial">Caso seja parcial </param> 
    ''' <param name="dataInicial">Pararâmetro opcional para ser usado quando for retroativo parcial</param>
    ''' <returns>Valor depreciado</returns>
    Private Function CalcularDepreciacaoMesesAntPeriodoInicial(taxasDoInsumo As List(Of DTOInsumosDepreciacao),
                                                               periodoInicial As Date, frmtTotal As String,
                                                               ByRef valorInsumoAtual As Double,
                                                               retroativoParcial As Boolean,
                                                               Optional dataInicial As Date = Nothing,
                                                               Optional ultimoValor As Double = 0) As Double

        Dim qtdeDias As Integer
        Dim qtdeMeses As Integer

        Dim valorDepreciadoNoMes As Double
        Dim valorDepreciado As Double

        Dim dias As Short

        'Caso a deprecição não seja na primeira depreciação vamos iniciar com a DataInicial informada 
        'como param, senão com a data de incidência da taxa
        Try 'Calcular dias

            valorDepreciado = 0
            For Each taxaDoInsumo In taxasDoInsumo
                If taxaDoInsumo.DataIncidencia >= periodoInicial Then Exit For

                If retroativoParcial = True Then
                    taxaDoInsumo.ValorRestante = ultimoValor
                Else
                    dataInicial = taxaDoInsumo.DataIncidencia
                End If

                ' De acordo com cada taxa de depreciação existente em uma período
                ' Até o período inicial informado, depreciar para gerar o ano de retroativo
                ' da depreciação.
                '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
                valorDepreciadoNoMes = 0
                '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''

                If taxaDoInsumo.DataTermino < RetornaInicioFimMes(TipoDataRetorno.FinalMes, dataInicial) Then
                    qtdeDias = Microsoft.VisualBasic.Day(taxaDoInsumo.DataTermino) - Microsoft.VisualBasic.Day(dataInicial)
                Else
                    dias = Microsoft.VisualBasic.Day(dataInicial)

                    qtdeDias = If(dias = 1, 30, 30 - dias)
                    qtdeDias = If(qtdeDias < 0, 0, qtdeDias)
                End If

                valorDepreciadoNoMes = MetodosGerais.Dbl(
                    Format(qtdeDias * taxaDoInsumo.ValorDepreciacaoDiaria, frmtTotal))

                If taxaDoInsumo.DataTermino >= periodoInicial Then
                    qtdeMeses = DateDiff(DateInterval.Month, dataInicial, periodoInicial)
                Else
                    qtdeMeses = DateDiff(DateInterval.Month, dataInicial, taxaDoInsumo.DataTermino)
                End If

                If qtdeMeses > 0 Then
                    qtdeMeses = qtdeMeses - 1
                    valorDepreciadoNoMes += MetodosGerais.Dbl(qtdeMeses * taxaDoInsumo.ValorDepreciacaoMensal)
                End If

                'Caso a data termino seja menor que o período inicial será depreciado
                'até o último dia do mês vigente a depreciação

                If taxaDoInsumo.DataTermino <= periodoInicial Then
                    valorDepreciadoNoMes += MetodosGerais.Dbl(
                        Format(Microsoft.VisualBasic.Day(taxaDoInsumo.DataTermino) *
                               taxaDoInsumo.ValorDepreciacaoDiaria, frmtTotal))
                Else
                    valorDepreciadoNoMes += MetodosGerais.Dbl(
                        Format((Microsoft.VisualBasic.Day(periodoInicial) - 1) * taxaDoInsumo.ValorDepreciacaoDiaria,
                               frmtTotal))
                End If

                taxaDoInsumo.ValorRestante -= valorDepreciadoNoMes
                valorInsumoAtual = taxaDoInsumo.ValorRestante
                valorDepreciado += valorDepreciadoNoMes
            Next
            If valorDepreciado = 0 AndAlso taxasDoInsumo.Count > 0 Then
                valorInsumoAtual = taxasDoInsumo(0).ValorCompra
            End If
            Return valorDepreciado

        Catch ex As Exception
            Throw
        End Try
    End Function

#End Region

    Public Sub RetornarPatrimoniosDoGrupoDeInsumos(empresasObras As String, ByRef insumos As String,
                                                   ByRef codPatrimonio As String)
        Dim sql As New StringBuilder
        Dim patrimonioEntity As New Patrimonio
        Dim listPat As List(Of PatrimonioInfo)
        Try
            If Trim(insumos) = "" OrElse Trim(empresasObras) = "" Then Return
            sql.AppendLine(
                String.Format(
                    "SELECT Num_pat, COALESCE(CodPat_pat,'') CodPat_pat
                             FROM Patrimonio  
                             INNER JOIN fn_ListEmpObr('{0}', ',') AS EmpObras ON EmpObras.Empresa = Empresa_pat AND EmpObras.Obra = Obra_pat  
                             INNER JOIN Fn_SplitForTable('{1}', ',') AS Item ON item.Item = CodIns_Pat  
                             WHERE Patrimonio.Status_Pat Not IN (0,5)  AND Depreciar_Pat = 1 ",
                    empresasObras.Replace("'", "''"), insumos.Replace("'", "")))
            patrimonioEntity.LoadFromSqlRepository(sql.ToString)

            listPat = patrimonioEntity.GetToList(Of PatrimonioInfo)()

            If listPat.Count = 0 Then
                insumos = ""
                codPatrimonio = ""
                Return
            End If

            insumos = String.Join(",", (From p In listPat Select p.Num_Pat).ToList())
            codPatrimonio = listPat(0).CodPat_Pat

        Catch ex As Exception
            Throw
        End Try


    End Sub
    Public Function RetornarPatrimoniosValidosParaDepreciacao(patrimonios As String) As String
        Dim patrimonioEntity = New Patrimonio
        Dim listPat = New List(Of PatrimonioInfo)
        Dim patSrt As String
        Try
            patrimonioEntity.LoadFromSqlRepository($"SELECT * FROM Patrimonio
                                                INNER JOIN dbo.Fn_SplitForTable('{If(patrimonios, "").Replace("'", "''")}', ',') AS fsft
                                                ON fsft.Item = Num_pat
													WHERE Patrimonio.Status_Pat NOT IN (0, 5)
													AND Depreciar_Pat = 1")
            listPat = patrimonioEntity.GetToList(Of PatrimonioInfo)()
            patSrt = String.Join(",", (From p In listPat Select p.Num_Pat).ToList())
            Return patSrt

        Catch ex As Exception
            Throw
        End Try
    End Function
    Public Function ContemPatrimonio(pat As Integer, patrimonios As String) As Boolean
        Try
            If String.IsNullOrWhiteSpace(patrimonios) Then Return False
            Return patrimonios.Split(","c).Select(Function(x) x.Trim()).Where(Function(x) x <> "").Select(Function(x) Integer.Parse(x)).Contains(pat)
        Catch ex As Exception
            Throw
        End Try
    End Function

#Region " IDisposable Support "
    Private disposedValue As Boolean ' Para detectar chamadas redundantes

    ' IDisposable
    Protected Overridable Sub Dispose(disposing As Boolean)
        If Not Me.disposedValue Then
        End If
        Me.disposedValue = True
    End Sub

    ' Este código é adicionado por Visual Basic para implementar corretamente o padrão descartável.
    Public Sub Dispose() Implements IDisposable.Dispose
        ' Não altere este código. Coloque o código de limpeza em Dispose(disposing As Boolean).
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub

#End Region

End Class
