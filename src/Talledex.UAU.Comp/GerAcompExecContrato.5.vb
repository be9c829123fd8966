' Builds SQL queries over the AcompExecContrato tracking table, runs most of them, and returns
' sums of the tracked quantity Qtde_aec for a company and contract, narrowed by service, item,
' sequence or tracking code. One method only returns SQL text. It wraps the query produced by
' GerarSqlParaConsultarDadosDoAcompanhamento and adds per-row totals. The other methods run their
' queries in one of three ways: through the repository's Aggregate/Where objects, through SQL text
' with a ListDictionary of parameters, or through SQL text with the values written in as literals.
' Quantities are cast to NUMERIC(18, n), where n is the decimal-place count the caller passes.
' Every scalar method returns 0 when its query returns no row.
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Infra.Helpers.CadastroHardCoded
Imports Talledex.UAU.Repositorio
Imports System.Collections.Specialized
Imports System.Text
Imports Talledex.UAU.Helpers.Criptografia
Imports UAUADODB

Partial Public Class GerAcompExecContrato

    ''' <summary>
    ''' Only builds and returns SQL text, without running it. The inner query becomes the derived
    ''' table "acomp". Its columns (item, serv, seq, origem, TIPO, itemOrdem) are read by the
    ''' correlated subqueries and ordering added here, so the inner query must expose them under
    ''' those names.
    ''' </summary>
    Public Function GerarSqlParaConsultarDadosDoAcompanhamentoComTotalAcompanhado(
                                                                                  ByVal codAcomp As Int32,
                                                                                  ByVal empresa As Int16,
                                                                                  ByVal codContrato As Int32,
                                                                                  ByVal item As Int16,
                                                                                  ByVal sequencia As String,
                                                                                  ByVal qtdeCasaDec As Byte
                                                                                  ) As String

        ' Starts empty so that, when codAcomp is 0, the two subqueries below total every tracking
        ' record of the contract rather than a single one.
        Dim stbwhere As String = ""

        Try

            Dim stbSql As New StringBuilder

            ' SELECT NA ACOMPANHADA PORQUE EH A FORMA UNICA PARA O PRIMEIRO NIVEL E PARA OS FILHOS
            Dim selAcompanhados =
                GerarSqlParaConsultarDadosDoAcompanhamento(codAcomp, empresa, codContrato, item, sequencia, qtdeCasaDec, "", 0, "", "", "", "", 0, False)

            ' For example, codAcomp 15 appends " And  Cod_aec = 15" right after the Empresa_aec
            ' predicate in both subqueries.
            If codAcomp <> 0 Then
                stbwhere = " And  Cod_aec = " & codAcomp
            End If

            ' indice is numbered by itemOrdem, independently of the final ORDER BY Item, Serv,
            ' Seq, so row numbers need not follow the returned order.
            stbSql.Append("Select ROW_NUMBER() OVER (ORDER BY itemOrdem) indice, *  , " & vbNewLine)
            stbSql.Append("( Case When origem = 'I' THEN  " & vbNewLine)
            ' The inner cast fixes the scale of each value before summing, and the outer cast
            ' fixes the scale of the result; with qtdeCasaDec 3 both are NUMERIC(18, 3). SUM over
            ' no matching rows yields NULL, so TotAcompanhado is NULL when nothing was tracked.
            stbSql.Append("         (   SELECT CAST(SUM(CAST(Qtde_aec AS NUMERIC(18, " & qtdeCasaDec & "))) AS NUMERIC(18, " & qtdeCasaDec & ")) as QtdeAec   " & vbNewLine)
            stbSql.Append("                 FROM AcompExecContrato    " & vbNewLine)
            stbSql.Append("                 WHERE Contrato_aec =  " & codContrato & vbNewLine)
            stbSql.Append("                 AND Serv_aec = serv " & vbNewLine)
            stbSql.Append("                 AND Empresa_aec =  " & empresa & stbwhere & ") " & vbNewLine)
            stbSql.Append("      ELSE (  SELECT CAST(SUM(CAST(Qtde_aec AS NUMERIC(18, " & qtdeCasaDec & "))) AS NUMERIC(18, " & qtdeCasaDec & ")) as QtdeAec   " & vbNewLine)
            stbSql.Append("                 FROM AcompExecContrato    " & vbNewLine)
            stbSql.Append("                 WHERE Contrato_aec =  " & codContrato & vbNewLine)
            stbSql.Append("                 AND Serv_aec = serv " & vbNewLine)
            ' When seq is not '0', it becomes a prefix pattern: seq '1.2' matches Sequencia_aec
            ' '1.2' and '1.2.1'. When seq is '0', the pattern has no wildcard and only an exact
            ' '0' matches.
            stbSql.Append("                 AND Empresa_aec =  " & empresa & stbwhere & "  AND   AcompExecContrato.Sequencia_aec LIKE ( seq + ( CASE WHEN seq <> '0' THEN  '%' ELSE '' END) ) " & vbNewLine)
            stbSql.Append("       )  " & vbNewLine)
            stbSql.Append("  END  ) AS TotAcompanhado " & vbNewLine)
            stbSql.Append(" , " & vbNewLine)
            ' For origem 'I', the subquery looks up the item in EstruturaContrato. If it finds a
            ' row, the ELSE branch gives ''. If it finds none, the subquery returns NULL and
            ' COALESCE gives 1. Every other origin passes the inner TIPO column through unchanged.
            stbSql.Append("       CASE Origem " & vbNewLine)
            stbSql.Append("            WHEN 'I' THEN COALESCE( " & vbNewLine)
            stbSql.Append("                     ( " & vbNewLine)
            stbSql.Append("                         SELECT TOP 1 CASE  " & vbNewLine)
            stbSql.Append("                                           WHEN item_est IS NULL THEN 1 " & vbNewLine)
            stbSql.Append("                                           ELSE '' " & vbNewLine)
            stbSql.Append("                                      END " & vbNewLine)
            stbSql.Append("                         FROM   EstruturaContrato " & vbNewLine)
            stbSql.Append("                         WHERE  Empresa_est = " & empresa & vbNewLine)
            stbSql.Append("                                AND Contrato_est = " & codContrato & vbNewLine)
            stbSql.Append("                                AND item_est = item " & vbNewLine)
            stbSql.Append("                     ), " & vbNewLine)
            stbSql.Append("                     1 " & vbNewLine)
            stbSql.Append("                 ) " & vbNewLine)
            stbSql.Append("            ELSE TIPO  " & vbNewLine)
            stbSql.Append("            END   AS TipoPermiteAlteracaoNoUauWeb  " & vbNewLine)
            stbSql.Append("  " & vbNewLine)
            stbSql.Append("FROM ( ")

            ' remove o order by para as tabelas acompanhadas
            selAcompanhados = selAcompanhados.Substring(0, selAcompanhados.LastIndexOf("ORDER BY ") - 1)

            ' The inner text must contain "ORDER BY " preceded by at least one character. The cut
            ' also drops the character just before it. If the phrase is absent, LastIndexOf
            ' returns -1 and Substring throws. The clause has to go because a derived table
            ' without TOP cannot carry its own ORDER BY.
            stbSql.Append(selAcompanhados)
            stbSql.Append(") AS acomp " & vbNewLine)
            ' The final order is applied to the wrapped rows, using the column names of the inner
            ' query.
            stbSql.Append("ORDER BY " & vbNewLine)
            stbSql.Append("       Item, " & vbNewLine)
            stbSql.Append("       Serv, " & vbNewLine)
            stbSql.Append("       Seq")

            Return stbSql.ToString
        Catch ex As Exception
            ' Rethrows with the original stack trace. Every method below follows the same pattern.
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Sums Qtde_aec across every service and sequence of one item, using the repository's
    ''' aggregate query instead of SQL text. The three Where values are combined with AND when Load
    ''' runs.
    ''' </summary>
    Public Function RetornarQtdeAcompanhada(
ByVal Empresa_aec As Int16,
ByVal Contrato_aec As Int32,
ByVal Item_aec As Int16
) As Double
        Try
            Dim lAcomp As New Talledex.UAU.Repositorio.AcompExecContrato
            With lAcomp
                .Aggregate.Qtde_aec.Function = DAL.AggregateParameter.Func.Sum
                .Aggregate.Qtde_aec.Alias = "TotalAc"

                .Where.Empresa_aec.Value = Empresa_aec
                .Where.Contrato_aec.Value = Contrato_aec
                .Where.Item_aec.Value = Item_aec
                .Query.Load("AND")

                ' With no row, the method returns 0. Otherwise the aliased sum is converted by
                ' ValC.
                If lAcomp.RowCount > 0 Then
                    Return ValC(lAcomp.DefaultView.Fields("TotalAc").Value)
                End If
                Return 0
            End With
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Same aggregate as the previous overload, narrowed further by CodItem_aec and Sequencia_aec.
    ''' Sequence matching here is exact equality, with no prefix match, so a parent sequence such as
    ''' '1' does not include '1.1'.
    ''' </summary>
    Public Function RetornarQtdeAcompanhada(
ByVal Empresa_aec As Int16,
ByVal Contrato_aec As Int32,
ByVal Item_aec As Int16,
ByVal CodItem_aec As String,
ByVal Sequencia_aec As String
) As Double
        Try
            Dim lAcomp As New Talledex.UAU.Repositorio.AcompExecContrato
            With lAcomp
                .Aggregate.Qtde_aec.Function = DAL.AggregateParameter.Func.Sum
                .Aggregate.Qtde_aec.Alias = "TotalAc"

                .Where.Empresa_aec.Value = Empresa_aec
                .Where.Contrato_aec.Value = Contrato_aec
                .Where.Item_aec.Value = Item_aec
                .Where.CodItem_aec.Value = CodItem_aec
                .Where.Sequencia_aec.Value = Sequencia_aec
                .Query.Load("AND")

                If lAcomp.RowCount > 0 Then
                    Return ValC(lAcomp.DefaultView.Fields("TotalAc").Value)
                End If
                Return 0
            End With
        Catch ex As Exception
            Throw
        End Try
    End Function


    ''' <summary>
    ''' Returns the open recordset with one row per distinct service, item, CodItem and sequence of
    ''' the contract, each holding its summed quantity at qtdCasaDec decimals. The grouping columns
    ''' are returned alongside the sum so the caller can match rows.
    ''' </summary>
    Public Function ObterQtdeAcompanhadaPorContrato(empresa As Short, contrato As Integer, qtdCasaDec As Byte) As Recordset
        Dim strSql As New StringBuilder
        Dim entidade As New SqlClientEntity
        Try
            strSql.AppendLine(String.Format("SELECT Empresa_aec, Contrato_aec, Serv_aec, Item_aec, CodItem_aec, Sequencia_aec, SUM(CAST(Qtde_aec AS NUMERIC(18, {0}))) AS Qtde_aec
							FROM AcompExecContrato
							WHERE Empresa_aec = {1}
							  AND Contrato_aec = {2}
							GROUP BY empresa_aec, Contrato_aec, Serv_aec, Item_aec, CodItem_aec, Sequencia_aec", qtdCasaDec, empresa, contrato))
            Return entidade.LoadSqlRecordset(strSql.ToString, Nothing, CommandTypeEnum.adCmdText)
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Sums the quantity for one service and item of a contract, with the values bound through
    ''' parameters. The optional filters are added only when their inputs are set.
    ''' </summary>
    Public Function ObterQtdeAcompanhada(empresa As Int16, numContrato As Int32, servico As String, codAcomp As Int32,
                                         codItem As String, sequencia As String, qtdeCasaDec As Byte,
                                         itemCont As Int32) As Double
        Dim stbSql As New StringBuilder
        Dim listaDeParam As New ListDictionary
        Dim rs As New DAL.UAUrecordset

        Try
            With listaDeParam
                .Add(_AcompExecContrato.Parameters.Empresa_aec, empresa)
                .Add(_AcompExecContrato.Parameters.Contrato_aec, numContrato)
                .Add(_AcompExecContrato.Parameters.Serv_aec, servico)
                .Add(_AcompExecContrato.Parameters.Item_aec, itemCont)
            End With

            With stbSql
                .AppendFormat("SELECT SUM(CAST({0} AS NUMERIC(18,{1}))) AS {0} ", _AcompExecContrato.ColumnNames.Qtde_aec, qtdeCasaDec)
                .Append("FROM AcompExecContrato ")
                .AppendFormat("WHERE {0} = {1} AND ", _AcompExecContrato.ColumnNames.Empresa_aec, _AcompExecContrato.Parameters.Empresa_aec.Name)
                .AppendFormat("{0} = {1} AND ", _AcompExecContrato.ColumnNames.Contrato_aec, _AcompExecContrato.Parameters.Contrato_aec.Name)
                .AppendFormat("{0} = {1} AND ", _AcompExecContrato.ColumnNames.Serv_aec, _AcompExecContrato.Parameters.Serv_aec.Name)
                .AppendFormat("{0} = {1} ", _AcompExecContrato.ColumnNames.Item_aec, _AcompExecContrato.Parameters.Item_aec.Name)

                ' Uses <> rather than =. A positive codAcomp therefore excludes that record, and
                ' the result is the total of all other records of the service and item.
                If codAcomp > 0 Then
                    listaDeParam.Add(_AcompExecContrato.Parameters.Cod_aec, codAcomp)
                    .AppendFormat(" AND {0} <> {1} ", _AcompExecContrato.ColumnNames.Cod_aec, _AcompExecContrato.Parameters.Cod_aec.Name)
                End If

                ' CodItem and Sequencia are filtered together, and only when codItem is given. The
                ' sequence is then matched exactly, and its parameter is added even if it is
                ' empty.
                If Not String.IsNullOrEmpty(codItem) Then
                    listaDeParam.Add(_AcompExecContrato.Parameters.CodItem_aec, codItem)
                    listaDeParam.Add(_AcompExecContrato.Parameters.Sequencia_aec, sequencia)
                    .AppendFormat(" AND {0} = {1} ", _AcompExecContrato.ColumnNames.CodItem_aec, _AcompExecContrato.Parameters.CodItem_aec.Name)
                    .AppendFormat(" AND {0} = {1} ", _AcompExecContrato.ColumnNames.Sequencia_aec, _AcompExecContrato.Parameters.Sequencia_aec.Name)
                End If
            End With

            Using entidade As New Repositorio.AcompExecContrato
                rs = entidade.LoadSqlRecordset(stbSql.ToString, listaDeParam, CommandTypeEnum.adCmdText)

                ' Two cases give 0.0: no row, and a NULL sum, which SUM yields when no record
                ' matches.
                If rs.RecordCount = 0 Then Return 0.0
                If DirectCast(rs.Fields(_AcompExecContrato.ColumnNames.Qtde_aec.ToString).Value, Object).Equals(DBNull.Value) Then Return 0.0

                Return CDbl(rs.Fields(_AcompExecContrato.ColumnNames.Qtde_aec.ToString).Value)
            End Using

        Catch ex As Exception
            Throw
        Finally
            ' Only the local references are cleared. The recordset itself is not closed here.
            If stbSql IsNot Nothing Then stbSql = Nothing
            If listaDeParam IsNot Nothing Then listaDeParam = Nothing
            If rs IsNot Nothing Then rs = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Sums the quantity of one service. Optional filters narrow it by tracking codes, item,
    ''' sequence (prefix for a parent, exact for a child), structure item code, parent structure
    ''' item and unmeasured records.
    ''' </summary>
    Public Function ObterQtdeAcompanhadaDoItem(empresa As Int16, numContrato As Int32, servico As String,
                                               codAcomp As Int32, sequencia As String,
                                               tipoItemAcomp As GerAcompExecContrato.TipoItemAcompanhamento,
                                               qtdeCasaDec As Byte, codAcompGeral As Int32, Optional itemCont As Int32 = 0,
                                               Optional codItemPaiEst As String = "", Optional coditemEst As String = "", Optional ByVal blnApenasNaoMedidas As Boolean = False) As Double

        Dim stbSql As New StringBuilder
        Dim listaDeParam As New ListDictionary
        Dim rs As New DAL.UAUrecordset
        Dim strListaDeCodAcomp As String = String.Empty

        Try
            With listaDeParam
                .Add(_AcompExecContrato.Parameters.Empresa_aec, empresa)
                .Add(_AcompExecContrato.Parameters.Contrato_aec, numContrato)
                .Add(_AcompExecContrato.Parameters.Serv_aec, servico)
            End With

            With stbSql
                ' PEGA A SOMA DAS QTDES
                .AppendFormat("SELECT CAST(SUM(CAST({0} AS NUMERIC(18,{1}))) AS NUMERIC(18,{1})) AS {2} ", _AcompExecContrato.ColumnNames.Qtde_aec, qtdeCasaDec, "QtdeAec")
                .Append("FROM AcompExecContrato WHERE ")
                .AppendFormat("{0} = {1} AND ", _AcompExecContrato.ColumnNames.Contrato_aec, _AcompExecContrato.Parameters.Contrato_aec.Name)
                .AppendFormat("{0} = {1} AND ", _AcompExecContrato.ColumnNames.Serv_aec, _AcompExecContrato.Parameters.Serv_aec.Name)
                .AppendFormat("{0} = {1}  ", _AcompExecContrato.ColumnNames.Empresa_aec, _AcompExecContrato.Parameters.Empresa_aec.Name)

                ' A positive codAcompGeral replaces codAcomp with the code list returned by
                ' obterCodigosAcompExeContratoConcatenadosPorAcompGeral.
                If codAcompGeral > 0 Then
                    strListaDeCodAcomp = obterCodigosAcompExeContratoConcatenadosPorAcompGeral(empresa,
                                                                                               numContrato,
                                                                                               codAcompGeral)
                Else
                    ' The Integer is implicitly converted to text, so codAcomp 0 becomes "0", and
                    ' the test below then adds no code filter.
                    strListaDeCodAcomp = codAcomp
                End If

                If strListaDeCodAcomp <> "0" Then
                    ' The text is written into the IN list as is, without a parameter; codAcomp 12
                    ' gives "Cod_aec IN ( 12 )".
                    .AppendFormat("AND {0} IN ( {1} ) ", _AcompExecContrato.ColumnNames.Cod_aec, strListaDeCodAcomp)
                End If

                ' An itemCont of 0 means all items of the service.
                If Not itemCont = 0 Then
                    .AppendFormat("AND {0} = ( {1} ) ", _AcompExecContrato.ColumnNames.Item_aec, itemCont)
                End If

                ' sequencia must not be Nothing, because Trim is called on it. A parent with
                ' sequence '2' matches '2', '2.1' and '2.1.3'. A child matches only its exact
                ' sequence. A parent with '0' or a blank sequence gets no sequence filter.
                If Not String.IsNullOrEmpty(sequencia.Trim) AndAlso
                   tipoItemAcomp = TipoItemAcompanhamento.Pai AndAlso
                   sequencia.Trim <> "0" Then
                    listaDeParam.Add(_AcompExecContrato.Parameters.Sequencia_aec, sequencia.Trim)
                    .AppendFormat("AND {0} LIKE {1} + '%' ", _AcompExecContrato.ColumnNames.Sequencia_aec, _AcompExecContrato.Parameters.Sequencia_aec.Name)
                ElseIf Not String.IsNullOrEmpty(sequencia.Trim) AndAlso
                    tipoItemAcomp = TipoItemAcompanhamento.Filho Then
                    listaDeParam.Add(_AcompExecContrato.Parameters.Sequencia_aec, sequencia.Trim)
                    .AppendFormat("AND {0} = {1} ", _AcompExecContrato.ColumnNames.Sequencia_aec, _AcompExecContrato.Parameters.Sequencia_aec.Name)
                End If

                ' The structure item code is bound as a parameter and trimmed before comparison.
                If Not String.IsNullOrEmpty(coditemEst) Then
                    listaDeParam.Add(_AcompExecContrato.Parameters.CodItem_aec, coditemEst.Trim)
                    .AppendFormat("AND {0} = ( {1} ) ", _AcompExecContrato.ColumnNames.CodItem_aec, _AcompExecContrato.Parameters.CodItem_aec.Name)
                End If

                ' The value is inlined as a literal, so single quotes are doubled. Each record
                ' must belong to an item whose structure row has this CodItem_est and whose
                ' sequence plus '.' starts with the first segment of Sequencia_aec. For example,
                ' '3.1.2' gives '3.', which matches Sequencia_est '3'. A Sequencia_aec with no dot
                ' gives '', and then any structure row of the item matches.
                If Not String.IsNullOrEmpty(codItemPaiEst) Then
                    .AppendFormat("AND EXISTS(
                                          SELECT NULL
                                            FROM EstruturaContrato AS est
                                           WHERE est.Empresa_est = Empresa_aec
                                             AND est.Contrato_est = Contrato_aec
                                             AND est.Item_est = Item_aec
                                             AND est.Sequencia_est + '.' LIKE SUBSTRING(Sequencia_aec, 1,CHARINDEX('.', Sequencia_aec)) + '%'
                                             AND est.CodItem_est = '{0}')", Replace(codItemPaiEst, "'", "''"))
                End If

                ' Keeps only the records with no CodMed_aec, that is, those not yet tied to a
                ' measurement code.
                If blnApenasNaoMedidas Then
                    .AppendFormat(" AND CodMed_aec IS NULL")
                End If

            End With

            Using entidade As New Repositorio.AcompExecContrato
                rs = entidade.LoadSqlRecordset(stbSql.ToString, listaDeParam, CommandTypeEnum.adCmdText)
            End Using

            If rs.RecordCount = 0 Then Return 0.0

            Return Dbl(rs.Fields("QtdeAec").Value)

        Catch ex As Exception
            Throw
        Finally
            If stbSql IsNot Nothing Then stbSql = Nothing
            If listaDeParam IsNot Nothing Then listaDeParam = Nothing
            If rs IsNot Nothing Then rs = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Works like ObterQtdeAcompanhadaDoItem, with two differences. The code list comes from the
    ''' per-service helper. The sum is also restricted by start date, end date and percentage, and
    ''' optionally by measurement code.
    ''' </summary>
    Public Function ObterQtdeAcompanhadaDoServicoPorAcompGeral(empresa As Int16, numContrato As Int32, servico As String,
                                               codAcomp As Int32, sequencia As String,
                                               tipoItemAcomp As GerAcompExecContrato.TipoItemAcompanhamento,
                                               qtdeCasaDec As Byte, codAcompGeral As Int32, dataIniAec As String,
                                               dataFimAec As String, Porc_aec As Double, codMedicao As Integer, Optional itemCont As Int32 = 0) As Double

        Dim stbSql As New StringBuilder
        Dim listaDeParam As New ListDictionary
        Dim rs As New DAL.UAUrecordset
        Dim strListaDeCodAcomp As String = String.Empty

        Try
            With listaDeParam
                .Add(_AcompExecContrato.Parameters.Empresa_aec, empresa)
                .Add(_AcompExecContrato.Parameters.Contrato_aec, numContrato)
                .Add(_AcompExecContrato.Parameters.Serv_aec, servico)
            End With

            With stbSql
                ' PEGA A SOMA DAS QTDES
                .AppendFormat("SELECT CAST(SUM(CAST({0} AS NUMERIC(18,{1}))) AS NUMERIC(18,{1})) AS {2} ", _AcompExecContrato.ColumnNames.Qtde_aec, qtdeCasaDec, "QtdeAec")
                .Append("FROM AcompExecContrato WHERE ")
                .AppendFormat("{0} = {1} AND ", _AcompExecContrato.ColumnNames.Contrato_aec, _AcompExecContrato.Parameters.Contrato_aec.Name)
                .AppendFormat("{0} = {1} AND ", _AcompExecContrato.ColumnNames.Serv_aec, _AcompExecContrato.Parameters.Serv_aec.Name)
                .AppendFormat("{0} = {1}  ", _AcompExecContrato.ColumnNames.Empresa_aec, _AcompExecContrato.Parameters.Empresa_aec.Name)

                ' Unlike the item version, the helper here also receives the service, so the code
                ' list is limited to it.
                If codAcompGeral > 0 Then
                    strListaDeCodAcomp = obterCodigosAcompExeContratoConcatenadosPorServicoAcompGeral(empresa,
                                                                                               numContrato,
                                                                                               servico,
                                                                                               codAcompGeral)
                Else
                    strListaDeCodAcomp = codAcomp
                End If

                If strListaDeCodAcomp <> "0" Then
                    .AppendFormat("AND {0} IN ( {1} ) ", _AcompExecContrato.ColumnNames.Cod_aec, strListaDeCodAcomp)
                End If

                If itemCont <> 0 Then
                    .AppendFormat("AND {0} = ( {1} ) ", _AcompExecContrato.ColumnNames.Item_aec, itemCont)
                End If

                ' dataIniAec and dataFimAec are placed verbatim inside IN lists, so the caller
                ' must pass text that SQL can read there, such as quoted date literals separated
                ' by commas. Porc_aec is turned into text by AppendFormat.
                .AppendFormat("AND {0} IN ( {1} ) ", _AcompExecContrato.ColumnNames.DtInicio_aec, dataIniAec)
                .AppendFormat("AND {0} IN ( {1} ) ", _AcompExecContrato.ColumnNames.DtFim_aec, dataFimAec)
                .AppendFormat("AND {0} IN ( {1} ) ", _AcompExecContrato.ColumnNames.Porc_aec, Porc_aec)

                ' A codMedicao of 0 or less leaves the measurement code unfiltered.
                If codMedicao > 0 Then
                    .AppendFormat("AND {0} IN ( {1} ) ", _AcompExecContrato.ColumnNames.CodMed_aec, codMedicao)
                End If


                ' The same sequence rules apply as in ObterQtdeAcompanhadaDoItem: prefix for a
                ' parent whose sequence is not '0', exact for a child, and none otherwise.
                If Not String.IsNullOrEmpty(sequencia.Trim) AndAlso
                   tipoItemAcomp = TipoItemAcompanhamento.Pai AndAlso
                   sequencia.Trim <> "0" Then
                    listaDeParam.Add(_AcompExecContrato.Parameters.Sequencia_aec, sequencia.Trim)
                    .AppendFormat("AND {0} LIKE {1} + '%' ", _AcompExecContrato.ColumnNames.Sequencia_aec, _AcompExecContrato.Parameters.Sequencia_aec.Name)
                ElseIf Not String.IsNullOrEmpty(sequencia.Trim) AndAlso
                    tipoItemAcomp = TipoItemAcompanhamento.Filho Then
                    listaDeParam.Add(_AcompExecContrato.Parameters.Sequencia_aec, sequencia.Trim)
                    .AppendFormat("AND {0} = {1} ", _AcompExecContrato.ColumnNames.Sequencia_aec, _AcompExecContrato.Parameters.Sequencia_aec.Name)
                End If
            End With

            Using entidade As New Repositorio.AcompExecContrato
                rs = entidade.LoadSqlRecordset(stbSql.ToString, listaDeParam, CommandTypeEnum.adCmdText)
            End Using

            If rs.RecordCount = 0 Then Return 0.0

            Return Dbl(rs.Fields("QtdeAec").Value)

        Catch ex As Exception
            Throw
        Finally
            If stbSql IsNot Nothing Then stbSql = Nothing
            If listaDeParam IsNot Nothing Then listaDeParam = Nothing
            If rs IsNot Nothing Then rs = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Sums the quantity for one personalization list. It takes AcompExecContrato records linked
    ''' through AcExeContPl to the planning contract and product. It adds AcServico records for the
    ''' same service, item and product that have Retrabalho_acs = 0.
    ''' </summary>
    Public Function ObterQtdeAcompanhadaUnidPerson(empresa As Int32,
                                            item As String,
                                            servico As String,
                                            produtoSel As Int32,
                                            contratoPl As Int32,
                                            numperson As String) As Double

        Dim sql As New StringBuilder
        Dim rs As New DAL.UAUrecordset

        Try
            With sql
                ' COALESCE makes the result 0 rather than NULL when neither source has rows.
                .Append("SELECT COALESCE ( SUM(Qtde)  , 0) AS QtdeAec FROM ( ")
                .Append("SELECT  AcExeContPl.NumPer_AcPl, " & " AcompExecContrato.Qtde_aec AS Qtde ")
                .Append("FROM AcompExecContrato ")
                .Append(" INNER JOIN AcExeContPl ")
                .Append(" ON AcompExecContrato.Empresa_aec = AcExeContPl.Empresa_AcPl ")
                .Append(" AND AcompExecContrato.Contrato_aec = AcExeContPl.Contrato_AcPl ")
                .Append(" AND AcompExecContrato.Cod_aec = AcExeContPl.CodAec_AcPl ")
                .Append("WHERE ")
                .Append(" AcompExecContrato.Empresa_aec = " & empresa)
                ' The text values are inlined as quoted literals, with single quotes doubled.
                ' empresa and produtoSel are inlined as numbers.
                .Append(" AND AcExeContPl.Item_AcPl = '" & Replace(item, "'", "''") & "'")
                .Append(" AND AcompExeccontrato.Serv_aec = '" & Replace(servico, "'", "''") & "'")
                .Append(" AND AcExeContPl.Prod_AcPl = " & produtoSel)
                .Append(" AND AcExeContPl.ContratoPl_AcPl = " & contratoPl)
                ' numperson is placed verbatim in the IN list, so it must already be SQL list text
                ' such as "1,2,5".
                .Append(" AND AcExeContPl.NumPer_AcPl IN ( " & numperson & " )")

                ' UNIÃO POR CAUSA DOS SERVIÇOS A MEDIR
                .Append(" UNION ALL (")
                .Append(" SELECT AcServico.NumPer_acs, AcServico.Qtde_acs")
                .Append(" FROM   AcServico ")
                .Append("  WHERE  AcServico.Empresa_acs = " & empresa)
                .Append("   AND AcServico.Serv_acs = '" & Replace(servico, "'", "''") & "'")
                .Append("   AND AcServico.Item_acs = '" & Replace(item, "'", "''") & "'")
                .Append("   AND AcServico.Prod_acs = " & produtoSel)
                .Append("   AND AcServico.Retrabalho_acs = 0 ")
                .Append("   AND AcServico.NumPer_acs IN (" & numperson & " ) ")
                .Append(" )) AS acomp ")


                Using entidade As New Repositorio.AcompExecContrato
                    rs = entidade.LoadSqlRecordset(sql.ToString, Nothing, CommandTypeEnum.adCmdText)
                End Using

                ' No RecordCount check is needed, because an aggregate without GROUP BY always
                ' returns exactly one row.
                Return Dbl(rs.Fields("QtdeAec").Value)

            End With

        Catch ex As Exception
            Throw
        Finally
            If sql IsNot Nothing Then sql = Nothing
            If rs IsNot Nothing Then rs = Nothing
        End Try
    End Function

End Class
