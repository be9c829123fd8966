' Builds and runs the SQL behind a cash-flow report through SQLExecutar. Tax records are shaped
' into the same columns as the movement work table, which CriarTabelaMovimento drops and recreates
' under a name the caller passes in. CriarTabelaAnalitica recreates the table named by
' tabelaAnalitico, adding one numeric column per day of the period, and MontarStringDias produces
' matching per-day column lists for SELECTs over such columns. RetornaConsultaDetalhamento reads
' back one account's rows of a given type from the synthetic or the full movement table.
' AtualizarResponsavelContraTributoParcela is a separate update that resets responsible and payer
' on open tax installments of one unit.
Partial Public Class GerFluxoDeCaixa
    Implements IDisposable

    ''' <summary>
    ''' Progress callback signature: a current percentage and a text naming the processing step.
    ''' </summary>
    Public Delegate Sub StatusProcessamentoFluxoCaixaEventHandler(ByVal PorcentAtual As Integer, ByVal EtapaProcessamento As String)

    ''' <summary>
    ''' Returns a SELECT of tax rows tagged Tipo 5, due within the date range, limited to the
    ''' company/bank/account sets listed in BancoConta and to taxes with no linked process. Its
    ''' columns match, in order, the table built by CriarTabelaMovimento. When ValorCalculado is
    ''' true the total is negated, so a tax of 150.00 comes out as -150.00.
    ''' </summary>
    Private Function MontarConsultaTributos(ByVal BancoConta As String, ByVal DataInicial As DateTime, ByVal DataFinal As DateTime, ByVal ValorCalculado As Boolean) As String

        Dim sBuilder As New System.Text.StringBuilder
        sBuilder.AppendLine("SELECT 5 AS Tipo, Empresa_tri AS Empresa_sdcc, Banco AS Banco_sdcc, Conta AS Conta_sdcc, 0 AS SaldoInicialFluxo_sdcc, ")
        sBuilder.AppendLine("       0 AS SaldoConsiliado_sdcc, 0 AS Entradas_sdcc, 0 AS Saidas_sdcc, ")
        ' The format argument is either the negation factor or an empty string. AppendFormat adds
        ' no line break, so the Chave expression continues this same SELECT line.
        sBuilder.AppendFormat("     CAST((ValTotal_tri) {0} AS NUMERIC(18,2)) As Valor_sdcc, DataVenc_tri AS DataSaldo_sdcc ,", IIf(ValorCalculado, " * (-1) ", ""))
        sBuilder.AppendLine("       'Num. Tributo : ' + CAST(Num_tri AS VARCHAR) + ' - Empresa : ' + CAST(Empresa_tri AS VARCHAR) + ' - Banco: ' + CAST(Banco_tri AS VARCHAR) + ' - Conta: ' + CAST(Conta_tri AS VARCHAR) AS Chave_sdcc, ")
        sBuilder.AppendLine("       0 AS Identificador_sdcc")
        sBuilder.AppendLine("")
        sBuilder.AppendLine("FROM Tributo WITH(NOLOCK) ")
        ' BancoConta goes to fn_ListEmpBancoConta as a comma-separated list. Its single quotes are
        ' doubled so the text stays inside the SQL string literal.
        sBuilder.AppendFormat(" INNER JOIN fn_ListEmpBancoConta('{0}',',')", Replace(BancoConta, "'", "''"))
        sBuilder.AppendLine("")
        sBuilder.AppendLine("   ON Empresa = Empresa_tri")
        ' Taxes with no bank or account compare as bank 0 and an empty account, so they appear
        ' only when the list holds such a pair.
        sBuilder.AppendLine("   AND Banco = ISNULL(Banco_tri,0)")
        sBuilder.AppendLine("   AND Conta = ISNULL(Conta_tri,'')")
        ' This left join and the NumProc_tvp IS NULL filter keep taxes with no TributoVincProc
        ' row, or whose matching row has no process number.
        sBuilder.AppendLine("LEFT JOIN TributoVincProc WITH(NOLOCK) ")
        sBuilder.AppendLine("On Empresa_tvp = Empresa_tri")
        sBuilder.AppendLine("And TipoTri_tvp = Tipo_tri")
        sBuilder.AppendLine("And NumTri_tvp = Num_tri")
        ' Both bounds are written as MM/dd/yyyy literals, and BETWEEN includes both ends.
        sBuilder.AppendFormat("WHERE DataVenc_tri BETWEEN '{0}' AND '{1}' ", DataInicial.ToString("MM/dd/yyyy"), DataFinal.ToString("MM/dd/yyyy"))
        sBuilder.AppendLine("")
        sBuilder.AppendLine("   AND NumProc_tvp IS NULL")

        Return sBuilder.ToString()
    End Function

    ''' <summary>
    ''' Monta a consulta SQL para trazer o detalhamento do saldo do fluxo de caixa
    ''' </summary>
    ''' <param name="ReceitaDespesa">Indica o Tipo de Movimentação (0 = Entrada; 1 = Saída)</param>
    ''' <param name="QualTipoMovimento">Será o Campo da Tipo na tabela </param>
    ''' <param name="Empresa">Empresa condição</param>
    ''' <param name="Banco">Banco condição</param>
    ''' <param name="Conta">Conta condição</param>
    ''' <returns>String SQL</returns>
    ''' <remarks>Usar em combinação com o método MostrarValoresDetalhados para retornar um recordset com o detalhamento</remarks>
    Public Function RetornaConsultaDetalhamento(ByVal ReceitaDespesa As Byte, ByVal QualTipoMovimento As Integer, ByVal Empresa As Integer, ByVal Banco As Integer, ByVal Conta As String, Optional ByVal QualVisao As Byte = 0) As String

        Dim sSQL As New System.Text.StringBuilder
        ' Offset between entry and exit type codes: entry movement n is stored as Tipo n+1, exit
        ' movement n as Tipo n+15.
        Dim inTamSaidas As Byte = 14

        ' A QualVisao of 0 reads the synthetic table, and any other value reads the full one. The
        ' computed Tipo also picks the sign. With ReceitaDespesa 0 and QualTipoMovimento 2, Tipo
        ' is 3, which is at most 14, so values come back multiplied by -1. With ReceitaDespesa 1
        ' and the same movement, Tipo is 17 and values come back unchanged.
        sSQL.AppendFormat("SELECT Empresa_sdcc, Banco_sdcc, Conta_sdcc, DataSaldo_sdcc, {1}, Chave_sdcc, Identificador_sdcc FROM {0} ", IIf(QualVisao = 0, tabelaMovimentoSintetica, tabelaMovimento), _
                                                                                                                                       IIf(IIf(ReceitaDespesa = 0, QualTipoMovimento + 1, QualTipoMovimento + inTamSaidas + 1) <= 14, " (-1) * Valor_sdcc AS Valor_sdcc", "Valor_sdcc"))
        sSQL.AppendLine("")
        ' This repeats the Tipo formula used for the sign test above, so the two must change
        ' together. Conta has its quotes doubled because it sits inside a string literal.
        sSQL.AppendFormat("WHERE Tipo = {0} AND Empresa_sdcc = {1} AND Banco_sdcc = {2} AND Conta_sdcc = '{3}'", IIf(ReceitaDespesa = 0, QualTipoMovimento + 1, QualTipoMovimento + inTamSaidas + 1), Empresa, Banco, Replace(Conta, "'", "''"))

        Return sSQL.ToString()
    End Function

    ''' <summary>
    ''' Returns two comma-prefixed column lists with one bracketed name per day, from DataInicio to
    ''' DataFinal inclusive. Entry 0 holds the bare names, and entry 1 holds SUM(ISNULL(...,0))
    ''' aggregates aliased to the same names. With DataFinal two days after DataInicio, the loop
    ''' runs i = 0 to 2 and gives three columns. If the day difference is negative, both entries are
    ''' empty strings.
    ''' </summary>
    Private Function MontarStringDias(ByVal DataInicio As DateTime, ByVal DataFinal As DateTime, ByVal Formato As String) As Collections.Generic.List(Of String)

        ' Each variable gets its own new StringBuilder, one for each list.
        Dim sSQLColunas, sSQLColExterno As New System.Text.StringBuilder
        Dim i As Integer

        Dim _aColunas As Collections.Generic.List(Of String) = New Collections.Generic.List(Of String)

        Try

            For i = 0 To MetodosGerais.DateDiff(DateInterval.Day, DataInicio, DataFinal)
                ' The leading comma lets a caller append the list straight after a fixed column
                ' list.
                sSQLColunas.AppendFormat(", [{0}]", DataInicio.AddDays(i).ToString(Formato))
                sSQLColExterno.AppendFormat(", SUM(ISNULL([{0}],0)) As [{0}]", DataInicio.AddDays(i).ToString(Formato))
            Next

            _aColunas.Add(sSQLColunas.ToString())
            _aColunas.Add(sSQLColExterno.ToString())

            Return _aColunas

        Catch ex As Exception
            Throw
        End Try
    End Function


    ''' <summary>
    ''' Drops and recreates the given table with the column set that MontarConsultaTributos selects,
    ''' column for column and in the same order, from Tipo through Identificador_sdcc.
    ''' </summary>
    Private Sub CriarTabelaMovimento(ByVal novaTabela As String)

        Dim sBuilder As New System.Text.StringBuilder

        Try

            Try
                sBuilder.AppendFormat("DROP TABLE {0}", novaTabela)
                ' Every failure of the DROP is swallowed, not only a missing table, so the CREATE
                ' below is where a real problem first surfaces.
                SQLExecutar.ExecuteSql(sBuilder.ToString(), Nothing, UAUADODB.CommandTypeEnum.adCmdText, 0)
            Catch ex As Exception
                'Desconsidera caso não exista.
            End Try

            ' Clear is needed because the builder still holds the DROP statement.
            sBuilder.Clear()
            sBuilder.AppendFormat("CREATE TABLE {0} (", novaTabela)
            sBuilder.AppendLine("Tipo TINYINT NULL,")
            sBuilder.AppendLine("Empresa_sdcc SMALLINT NULL, ")
            sBuilder.AppendLine("Banco_sdcc SMALLINT NULL,")
            ' Conta_sdcc and Chave_sdcc use the case- and accent-insensitive collation, so
            ' comparisons on them ignore case and accents whatever the database default is.
            sBuilder.AppendLine("Conta_sdcc VARCHAR(20) COLLATE SQL_Latin1_General_CP1_CI_AI NULL, ")
            sBuilder.AppendLine("SaldoInicialFluxo_sdcc NUMERIC(18,2) NULL,")
            sBuilder.AppendLine("SaldoConsiliado_sdcc NUMERIC(18,2) NULL,")
            sBuilder.AppendLine("Entradas_sdcc NUMERIC(18,2) NULL,")
            sBuilder.AppendLine("Saidas_sdcc NUMERIC(18,2) NULL,")
            sBuilder.AppendLine("Valor_sdcc NUMERIC(18,2) NULL,")
            sBuilder.AppendLine("DataSaldo_sdcc DATETIME,")
            sBuilder.AppendLine("Chave_sdcc VARCHAR(255) COLLATE SQL_Latin1_General_CP1_CI_AI NULL,")
            sBuilder.AppendLine("Identificador_sdcc BIT NULL)")
            SQLExecutar.ExecuteSql(sBuilder.ToString(), Nothing, UAUADODB.CommandTypeEnum.adCmdText, 0)

        Catch ex As Exception
            Throw
        End Try

    End Sub


    ''' <summary>
    ''' Recreates tabelaAnalitico with per-account descriptive and balance columns, plus one
    ''' NUMERIC(18,2) column per day named in MM/dd/yyyy. Calling MontarStringDias with the same
    ''' range and that format yields matching column names.
    ''' </summary>
    Private Sub CriarTabelaAnalitica(ByVal dataInicial As DateTime, ByVal dataFinal As DateTime)

        Dim i As Integer = 0
        Dim sBuilder As New System.Text.StringBuilder

        Try

            Try
                sBuilder.AppendFormat("DROP TABLE {0}", tabelaAnalitico)
                SQLExecutar.ExecuteSql(sBuilder.ToString(), Nothing, UAUADODB.CommandTypeEnum.adCmdText, 0)
            Catch ex As Exception
                'Desconsidera caso não exista.
            End Try

            ' A span of 6 days gives 7 day columns, for i = 0 to 6.
            Dim totalDias As Integer = MetodosGerais.DateDiff(DateInterval.Day, dataInicial, dataFinal)

            sBuilder.Clear()
            sBuilder.AppendFormat("CREATE TABLE {0} (", tabelaAnalitico)
            sBuilder.AppendLine("Empresa_sdcc SMALLINT NULL, ")
            sBuilder.AppendLine("Desc_emp VARCHAR(150) COLLATE SQL_Latin1_General_CP1_CI_AI NULL, ")
            sBuilder.AppendLine("Banco_sdcc SMALLINT NULL,")
            sBuilder.AppendLine("Conta_sdcc VARCHAR(20) COLLATE SQL_Latin1_General_CP1_CI_AI NULL, ")
            sBuilder.AppendLine("Descri_banco VARCHAR(50) COLLATE SQL_Latin1_General_CP1_CI_AI NULL, ")
            sBuilder.AppendLine("PrazoCompRec_banco TINYINT NULL, ")
            sBuilder.AppendLine("SaldoInicialFluxo_sdcc NUMERIC(18,2) NULL,")
            sBuilder.AppendLine("SaldoConsiliado_sdcc NUMERIC(18,2) NULL,")
            sBuilder.AppendLine("Entradas_sdcc NUMERIC(18,2) NULL,")
            sBuilder.AppendLine("Saidas_sdcc NUMERIC(18,2) NULL,")
            sBuilder.AppendLine("Valor_sdcc NUMERIC(18,2) NULL,")
            ' No trailing comma here. Each day column brings its own leading comma, and the
            ' closing parenthesis follows the last one.
            sBuilder.AppendLine("DataSaldo_sdcc DATETIME")

            For i = 0 To totalDias
                sBuilder.AppendFormat(", [{0}] NUMERIC(18,2) NULL", dataInicial.AddDays(i).ToString("MM/dd/yyyy"))
                sBuilder.AppendLine("")
            Next

            sBuilder.AppendLine(")")

            SQLExecutar.ExecuteSql(sBuilder.ToString(), Nothing, UAUADODB.CommandTypeEnum.adCmdText, 0)

        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Sets Responsavel_ctp and Pagador_ctp with the same CASE on the unit's open, unprocessed, not
    ''' fixed-responsibility installments that fall due from the base date's month on. Sold statuses
    ''' 1, 4, 5 and 9 give 1. Otherwise a contract type of 0 or 4, or none, gives 2, and any other
    ''' type gives 0.
    ''' </summary>
    Sub AtualizarResponsavelContraTributoParcela(ByVal codigoEmpresa As Integer, ByVal codigoProduto As Integer, ByVal numeroPersonalizacao As Integer, ByVal dataBaseResponsavel As DateTime, ByVal statusPersonalizacao As Integer)
        Try
            Dim sqlBuilder As New Text.StringBuilder
            Dim configuracoesUAU As New GerConfiguracoesUAU
            Dim quantidadeIncremento As Integer = 0

            'Para PV confirmado e Pré-venda, há um incremento nos meses para atualização do responsável
            If InStr(";1;4;5;9;", ";" & statusPersonalizacao & ";") > 0 Then
                ' The setting is converted through Double, so a non-numeric value throws here and
                ' the exception is rethrown to the caller.
                quantidadeIncremento = CInt(CDbl(configuracoesUAU.ConsultaConfigEmpresa(codigoEmpresa, "WMesesContaTributo", "")))
                If quantidadeIncremento > 0 Then
                    ' A positive setting gets one extra month, so 3 becomes 4. Zero or a negative
                    ' value leaves the base date unchanged.
                    quantidadeIncremento += 1
                Else
                    quantidadeIncremento = 0
                End If
            End If

            ' With an increment of 0 the date is unchanged. With status 4 and a setting of 3, a
            ' base date in January moves to May.
            dataBaseResponsavel = DateAdd(DateInterval.Month, quantidadeIncremento, dataBaseResponsavel)

            sqlBuilder.AppendLine("UPDATE ContaTributoParcela ")
            sqlBuilder.AppendLine("   SET ContaTributoParcela.Responsavel_ctp = ")
            sqlBuilder.AppendLine("      CASE ")
            sqlBuilder.AppendLine("         WHEN ISNULL(TipoContrato_udt, 0) IN (0, 4) THEN ")
            sqlBuilder.AppendLine("               CASE WHEN Vendido_unid IN (1, 4, 5, 9) THEN 1 ELSE 2 END ")
            sqlBuilder.AppendLine("         ELSE ")
            sqlBuilder.AppendLine("               CASE WHEN Vendido_unid IN (1, 4, 5, 9) THEN 1 ELSE 0 END ")
            sqlBuilder.AppendLine("      END, ")
            sqlBuilder.AppendLine("   ContaTributoParcela.Pagador_ctp = ")
            sqlBuilder.AppendLine("      CASE ")
            sqlBuilder.AppendLine("         WHEN ISNULL(TipoContrato_udt, 0) IN (0, 4) THEN ")
            sqlBuilder.AppendLine("               CASE WHEN Vendido_unid IN (1, 4, 5, 9) THEN 1 ELSE 2 END ")
            sqlBuilder.AppendLine("         ELSE ")
            sqlBuilder.AppendLine("               CASE WHEN Vendido_unid IN (1, 4, 5, 9) THEN 1 ELSE 0 END ")
            sqlBuilder.AppendLine("      END ")
            sqlBuilder.AppendLine("FROM ContaTributo ")
            sqlBuilder.AppendLine("INNER JOIN ContaTributoParcela ")
            sqlBuilder.AppendLine("   ON ContaTributo.Tipo_ct = ContaTributoParcela.TipoCt_ctp ")
            sqlBuilder.AppendLine("   AND ContaTributo.Num_ct = ContaTributoParcela.NumCt_ctp ")
            sqlBuilder.AppendLine("INNER JOIN UnidadePer ")
            sqlBuilder.AppendLine("   ON UnidadePer.Empresa_unid = ContaTributo.Empresa_ct ")
            sqlBuilder.AppendLine("   AND UnidadePer.Prod_unid = ContaTributo.ProdUnid_ct ")
            sqlBuilder.AppendLine("   AND UnidadePer.NumPer_unid = ContaTributo.NumPerUnid_ct ")
            sqlBuilder.AppendLine("LEFT JOIN UnidadeDetalhe ")
            sqlBuilder.AppendLine("   ON  UnidadePer.Empresa_unid = UnidadeDetalhe.Empresa_udt ")
            sqlBuilder.AppendLine("   AND UnidadePer.Prod_unid = UnidadeDetalhe.Prod_udt ")
            sqlBuilder.AppendLine("   AND UnidadePer.NumPer_unid = UnidadeDetalhe.NumPer_udt ")
            ' AppendFormat gets already-concatenated text in which integers bring no braces. These
            ' lines add no line break, so each relies on its leading spaces to stay apart from the
            ' previous clause.
            sqlBuilder.AppendFormat("WHERE ContaTributo.Empresa_ct = " & codigoEmpresa)
            sqlBuilder.AppendFormat("   AND ContaTributo.ProdUnid_ct = " & codigoProduto)
            sqlBuilder.AppendFormat("   AND ContaTributo.NumPerUnid_ct = " & numeroPersonalizacao)
            sqlBuilder.AppendLine("   AND ContaTributoParcela.Situacao_ctp = 0 ")
            sqlBuilder.AppendLine("   AND ContaTributoParcela.NumProc_ctp IS NULL ")
            sqlBuilder.AppendLine("   AND ContaTributo.RespFixo_ct = 0 ")
            ' DATEDIFF in months counts month boundaries, so it includes installments falling
            ' earlier in the base date's own month.
            sqlBuilder.AppendFormat("   AND DATEDIFF(m, " & MetodosGerais.FormatarDataBD(dataBaseResponsavel, False) & ", ContaTributoParcela.Vencimento_ctp) >= 0 ")

            SQLExecutar.ExecuteSql(sqlBuilder.ToString(), Nothing, UAUADODB.CommandTypeEnum.adCmdText, 0)

        Catch ex As Exception
            Throw
        End Try
    End Sub

#Region "IDisposable Support"
    ''' <summary>
    ''' Frees nothing itself; it only keeps the finalizer from running for this instance.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        GC.SuppressFinalize(Me)
    End Sub
#End Region
End Class
