' Builds and runs SQL for quotation data: service items per supplier, supplier position numbers
' for the comparison map, temporary item specifications, linked contracts, and copying prices
' between payment conditions. Most queries have two shapes. When the general quotation number is
' nonzero they join Cotacao and filter on NumCotG_cot, which spans every quotation grouped under
' it. Otherwise they filter by company and quotation number. MontarConsultaQtdeFornMapa is the
' shared SQL builder for RetornarNumeroDeFornecedores and RetornarQtdeFornMapa. Every Catch
' rethrows the original exception, and DuplicarCondicaoCotacao rolls back the thread's transaction
' first.
Option Compare Text

Imports Talledex.UAU.DAL
Imports System.Security
Imports WS_SeguComp
Imports LibSeguranca
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.BoletoRegistroOnLine
Imports Talledex.UAU.DocumentosDigitais
Imports UAUADODB

Partial Public Class GerCotacao

#Region "Contantes"
#End Region

    ''' <summary>
    ''' Loads the service items quoted by the given suppliers. It returns one row per company,
    ''' quotation, service, requested quantity, unit and payment condition, keeping the largest
    ''' quoted quantity via MAX. The supplier codes are joined with ", " into the IN list, so [12,
    ''' 40] becomes "IN (12, 40)". The list must hold at least one code, because an empty list
    ''' yields "IN ()".
    ''' </summary>
    Private Function RetornarItensCotacaoServPorCotacaoEFornecedores(ByVal empresa As Integer, ByVal numeroCotacao As Integer,
                                                                     ByVal numeroCotacaoGeral As Integer, ByVal fornecedores As List(Of Integer)) As ItensCotacaoServ

        Dim itensCot As New ItensCotacaoServ
        Dim sql As String = String.Empty

        Try


            ' A nonzero general quotation gathers items from every quotation under it through the
            ' Cotacao join, and empresa and numeroCotacao are then ignored. Zero falls back to the
            ' single quotation identified by company and number.
            If numeroCotacaoGeral <> 0 Then
                sql = String.Format("SELECT Empresa_itemServ, NumCot_itemServ, Serv_itemServ, QtdeSolicit_itemServ, Unid_itemServ, MAX(QtdeCot_itemServ) AS QtdeCot_itemServ, CondPag_ItemServ 
                        FROM Cotacao 
                        INNER JOIN ItensCotacaoServ
                        ON Empresa_itemServ = Empresa_cot 
                        AND NumCot_itemServ = Num_cot 
                        WHERE NumCotG_cot =  {0}
                        AND CodForn_itemServ  IN ({1})
                        GROUP BY Empresa_itemServ, NumCot_itemServ, Serv_itemServ, QtdeSolicit_itemServ, Unid_itemServ, CondPag_ItemServ",
                    numeroCotacaoGeral, String.Join(", ", fornecedores.ToArray()))
            Else
                sql = String.Format("SELECT Empresa_itemServ, NumCot_itemServ, Serv_itemServ, QtdeSolicit_itemServ, Unid_itemServ, MAX(QtdeCot_itemServ) AS QtdeCot_itemServ, CondPag_ItemServ 
                        FROM ItensCotacaoServ
                        WHERE Empresa_itemServ =  {0}
                        AND NumCot_itemServ =  {1}
                        AND CodForn_itemServ IN ({2})
                        GROUP BY Empresa_itemServ, NumCot_itemServ, Serv_itemServ, QtdeSolicit_itemServ, Unid_itemServ, CondPag_ItemServ",
                    empresa, numeroCotacao, String.Join(", ", fornecedores.ToArray()))
            End If

            ' Runs the SQL and fills itensCot, so the caller reads the rows straight from the
            ' returned object.
            itensCot.loadDefaultView(sql)

            Return itensCot

        Catch ex As Exception

            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns the highest supplier position (NForn_item) in the quotation, ignoring COD_FORN_FIXO.
    ''' The codigoMaximo query uses MAX with no GROUP BY, so for Material or Servico it yields
    ''' exactly one row. Positions 1, 2 and 5 give [5], and a quotation with no other suppliers
    ''' gives [0] through ISNULL.
    ''' </summary>
    Private Function RetornarNumeroDeFornecedores(ByVal empresa As Integer, ByVal numeroCotacao As Integer, ByVal numeroCotacaoGeral As Integer, ByVal tipoCotacao As TipoCotacao) As List(Of Integer)

        Dim rs As New Recordset
        Dim entidade As New SqlClientEntity
        Dim result As New List(Of Integer)

        Try

            rs = entidade.LoadSqlRecordset(MontarConsultaQtdeFornMapa(empresa, numeroCotacao,
                          numeroCotacaoGeral, tipoCotacao, TipoConsultaNumForn.codigoMaximo))

            While Not rs.EOF
                ' The column is read as NForn_item for both quotation types because the service
                ' query aliases its MAX to that name. ISNULL keeps the value non-null for CType.
                result.Add(CType(rs.Fields("NForn_item").Value, Integer))
                rs.MoveNext()
            End While

            Return result

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Counts suppliers as the number of rows from the qtdeDeFornecedores query, which groups by
    ''' supplier code and position. A supplier holding two positions is therefore counted twice, and
    ''' COD_FORN_FIXO is not counted.
    ''' </summary>
    Private Function RetornarQtdeFornMapa(ByVal empresa As Integer, ByVal numeroCotacao As Integer, ByVal numeroCotacaoGeral As Integer, ByVal tipoCotacao As TipoCotacao) As Integer

        Dim rs As Recordset
        Dim entidade As New SqlClientEntity

        Try

            rs = entidade.LoadSqlRecordset(MontarConsultaQtdeFornMapa(empresa, numeroCotacao,
                          numeroCotacaoGeral, tipoCotacao, TipoConsultaNumForn.qtdeDeFornecedores), Nothing)

            Return rs.RecordCount

        Catch ex As Exception
            Throw
        End Try

    End Function


    ''' <summary>
    ''' Returns the trimmed specification text of a temporary quotation, or "" when no row matches.
    ''' Material and service temporary items are merged with UNION ALL, keeping only rows not
    ''' flagged as deleted and with a nonzero quotation. The outer query then filters by company and
    ''' quotation.
    ''' </summary>
    Public Function RetornaEspecificacaoDaCotacao(ByVal empresa As Integer, ByVal numCotacao As Integer) As String

        Dim itemCot As New ItensCot_temp
        Try

            Dim sql As String
            Dim comentarios As String = ""

            sql = String.Format("SELECT * FROM (SELECT empresa_servtemp                   AS Empresa,
                                              Cotacao_ServTemp                   AS Cotacao,
                                              ISNULL(especificacao_servtemp,'')  AS Especificacao
                                       FROM   itenscotserv_temp
                                       WHERE Excluido_Servtemp = 0  AND Cotacao_ServTemp <> 0
                                       UNION ALL
                                       SELECT empresa_temp                   AS Empresa,
                                              Cotacao_Temp                   AS Cotacao,
                                              ISNULL(especificacao_temp,'')  AS Especificacao

                                       FROM   itenscot_temp
                                       WHERE Excluido_temp = 0 AND Cotacao_Temp <> 0) As CotacoesTemp
                          WHERE Empresa = {0}
                              AND Cotacao = {1}", empresa, numCotacao)

            itemCot.loadDefaultView(sql)

            ' Only the current row after loading is read. If several temporary items match, the
            ' others' specifications are not returned, and with no ORDER BY the row chosen is not
            ' fixed.
            If itemCot.RowCount > 0 Then
                ' ISNULL in the query turns missing specifications into '', so CStr never receives
                ' a null here.
                comentarios = Trim(CStr(itemCot.GetColumn("Especificacao")))
            End If
            Return comentarios
        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Picks one of eight SQL texts by quotation type (Material or Servico), query kind
    ''' (codigoMaximo or qtdeDeFornecedores) and whether a general quotation is given. Every variant
    ''' excludes COD_FORN_FIXO. A type matching neither case returns an empty string.
    ''' </summary>
    Private Function MontarConsultaQtdeFornMapa(ByVal empresa As Integer, ByVal numeroCotacao As Integer,
                                                ByVal numeroCotacaoGeral As Integer, ByVal tipoCotacao As TipoCotacao, ByVal tipoConsulta As TipoConsultaNumForn) As String

        Dim sql As String = String.Empty

        Try

            Select Case tipoCotacao
                Case TipoCotacao.Material
                    Select Case tipoConsulta

                        ' One-row query giving the highest supplier position, or 0 when no rows
                        ' qualify.
                        Case TipoConsultaNumForn.codigoMaximo

                            If numeroCotacaoGeral <> 0 Then

                                sql = String.Format("SELECT ISNULL(MAX(NForn_item), 0) AS NForn_item
                                        FROM Cotacao
                                        INNER JOIN ItensCotacao
                                        ON Empresa_item = Empresa_cot
                                        AND NumCot_item = Num_cot
                                        WHERE NumCotG_cot = {0}
                                        AND CodForn_item <> {1}
                                        ORDER BY NForn_item",
                                    numeroCotacaoGeral, COD_FORN_FIXO)

                            Else

                                sql = String.Format("SELECT ISNULL(MAX(NForn_item), 0) AS NForn_item 
                                        FROM ItensCotacao
                                        WHERE Empresa_item = {0}
                                        AND NumCot_item = {1}
                                        AND CodForn_item <> {2}
                                        ORDER BY NForn_item",
                                    empresa, numeroCotacao, COD_FORN_FIXO)

                            End If

                        ' One row per distinct supplier code and position pair, ordered by
                        ' position. RetornarQtdeFornMapa counts these rows.
                        Case TipoConsultaNumForn.qtdeDeFornecedores

                            If numeroCotacaoGeral <> 0 Then
                                sql = String.Format("SELECT CodForn_item, NForn_item
                                        FROM Cotacao
                                        INNER JOIN ItensCotacao
                                        ON Empresa_item = Empresa_cot
                                        AND NumCot_item = Num_cot
                                        WHERE NumCotG_cot = {0}
                                        AND CodForn_item <> {1}
                                        GROUP BY CodForn_item, NForn_item
                                        ORDER BY NForn_item",
                                    numeroCotacaoGeral, COD_FORN_FIXO)

                            Else
                                sql = String.Format("SELECT CodForn_item, NForn_item
                                        FROM ItensCotacao
                                        WHERE Empresa_item = {0}
                                        AND NumCot_item = {1}
                                        AND CodForn_item <> {2}
                                        GROUP BY CodForn_item, NForn_item
                                        ORDER BY NForn_item",
                                    empresa, numeroCotacao, COD_FORN_FIXO)
                            End If
                    End Select
                Case TipoCotacao.Servico
                    Select Case tipoConsulta
                        Case TipoConsultaNumForn.codigoMaximo
                            If numeroCotacaoGeral <> 0 Then

                                ' MAX(NForn_itemServ) is aliased NForn_item on purpose.
                                ' RetornarNumeroDeFornecedores reads the field by that single name
                                ' for both material and service quotations.
                                sql = String.Format("SELECT ISNULL(MAX(NForn_itemServ), 0) AS NForn_item
                                        FROM Cotacao
                                        INNER JOIN ItensCotacaoServ
                                        ON Empresa_itemServ = Empresa_cot
                                        AND NumCot_itemServ = Num_cot
                                        WHERE NumCotG_cot = {0}
                                        AND CodForn_itemServ <> {1}
                                        ORDER BY NForn_item",
                                    numeroCotacaoGeral, COD_FORN_FIXO)
                            Else
                                sql = String.Format("SELECT ISNULL(MAX(NForn_itemServ), 0) AS NForn_item 
                                        FROM ItensCotacaoServ
                                        WHERE Empresa_itemServ = {0}
                                        AND NumCot_itemServ = {1}
                                        AND CodForn_itemServ <> {2}
                                        ORDER BY NForn_item",
                                    empresa, numeroCotacao, COD_FORN_FIXO)
                            End If
                        Case TipoConsultaNumForn.qtdeDeFornecedores

                            If numeroCotacaoGeral <> 0 Then
                                ' Unlike the codigoMaximo branch, these columns keep their service
                                ' names, so code reading this result must use CodForn_itemServ and
                                ' NForn_itemServ.
                                sql = String.Format("SELECT CodForn_itemServ, NForn_itemServ
                                        FROM Cotacao
                                        INNER JOIN ItensCotacaoServ
                                        ON Empresa_itemServ = Empresa_cot
                                        AND NumCot_itemServ = Num_cot
                                        WHERE NumCotG_cot = {0}
                                        AND CodForn_itemServ <> {1}
                                        GROUP BY CodForn_itemServ, NForn_itemServ
                                        ORDER BY NForn_itemServ",
                                    numeroCotacaoGeral, COD_FORN_FIXO)
                            Else
                                sql = String.Format("SELECT CodForn_itemServ, NForn_itemServ
                                        FROM ItensCotacaoServ
                                        WHERE Empresa_itemServ = {0}
                                        AND NumCot_itemServ = {1}
                                        AND CodForn_itemServ <> {2}
                                        GROUP BY CodForn_itemServ, NForn_itemServ
                                        ORDER BY NForn_itemServ",
                                    empresa, numeroCotacao, COD_FORN_FIXO)
                            End If

                    End Select
            End Select

            Return sql

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Writes one CotacaoForn record per quotation in the list, all with the same supplier and web
    ''' status. A list from RetornaEmpresasCotacoesDaCotacaoGeral marks the supplier on every
    ''' quotation of a general quotation. No transaction is opened here, so records written before a
    ''' failure are not undone by this method.
    ''' </summary>
    Private Sub InserirStatusWeb(ByVal listaCotacao As List(Of CotacaoInfo), ByVal codFornecedor As Integer, ByVal statusWEB As Byte)
        Try
            Dim cotacaoForn As CotacaoFornInfo

            For Each cotacao As CotacaoInfo In listaCotacao

                ' A fresh object is created for each quotation, so no field value carries over
                ' between records passed to GravarCotacaoForn.
                cotacaoForn = New CotacaoFornInfo
                cotacaoForn.CodForn_cotForn = codFornecedor
                cotacaoForn.Empresa_cotForn = cotacao.Empresa_cot
                cotacaoForn.NumCot_cotForn = cotacao.Num_cot
                cotacaoForn.StatusWeb_cotForn = statusWEB

                GravarCotacaoForn(cotacaoForn)
            Next

        Catch ex As Exception

            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Returns the single quotation identified by company and number when there is no general
    ''' quotation. Otherwise it returns every quotation grouped under the general number, which may
    ''' belong to different companies.
    ''' </summary>
    Private Function RetornaEmpresasCotacoesDaCotacaoGeral(ByVal empresa As Integer, ByVal numeroCotacao As Integer, numeroCotacaoGeral As Integer) As List(Of CotacaoInfo)

        Try
            If numeroCotacaoGeral = 0 Then
                Return ConsultarCotacaoPorChave(empresa, numeroCotacao).GetToList(Of CotacaoInfo)()
            Else
                Return ConsultarCotacoesPelaCotacaoGeral(numeroCotacaoGeral).GetToList(Of CotacaoInfo)()
            End If
        Catch ex As Exception

            Throw
        End Try

    End Function

    ''' <summary>
    ''' Loads all Cotacao rows whose NumCotG_cot equals the given number, with the where conditions
    ''' combined by "AND". The private caller above only reaches this with a nonzero number.
    ''' </summary>
    Public Function ConsultarCotacoesPelaCotacaoGeral(numeroCotacaoGeral As Integer) As Talledex.UAU.Repositorio.Cotacao

        Dim cot As New Cotacao

        Try

            With cot
                .Where.NumCotG_cot.Value = numeroCotacaoGeral
                .Query.Load("AND")
            End With

            Return cot

        Catch ex As Exception

            Throw
        End Try

    End Function

    ''' <summary>
    ''' Returns a recordset of the quotation's suppliers with position, name and trade name, ordered
    ''' by position. The LEFT JOIN on Pessoas keeps a supplier with no Pessoas row, its name columns
    ''' coming back null. When filtrarFornecedor is True, COD_FORN_FIXO is excluded. When False the
    ''' exclusion becomes "&lt;&gt; 0", so COD_FORN_FIXO is included.
    ''' </summary>
    Private Function RetornarFornecedorMapaCotacao(ByVal tipoCotacao As TipoCotacao, ByVal empresa As Integer, ByVal numeroCotacao As Integer, ByVal numeroCotacaoGeral As Integer,
                                                   ByVal filtrarFornecedor As Boolean) As Recordset

        Dim sql As String = String.Empty
        Dim entidade As New SqlClientEntity

        Try

            Select Case tipoCotacao
                Case TipoCotacao.Material
                    ' sql first holds only the WHERE fragment for the chosen scope. It is then
                    ' substituted as {1} into the full query on the next statement, which
                    ' overwrites it.
                    If numeroCotacaoGeral <> 0 Then
                        sql = String.Format(" NumCotG_cot = {0}", numeroCotacaoGeral)
                    Else
                        sql = String.Format(" Empresa_item = {0} AND NumCot_item = {1}", empresa, numeroCotacao)
                    End If

                    ' Cotacao is always joined, so the NumCotG_cot fragment works here even though
                    ' the scoping column comes from a different table than the item columns.
                    sql = String.Format("SELECT CodForn_item as CodForn, NForn_item, Pessoas.nome_pes, Pessoas.NomeFant_Pes  
                            FROM Cotacao  
                            INNER JOIN ItensCotacao 
                            ON ItensCotacao.Empresa_item = Cotacao.Empresa_cot  
                            AND ItensCotacao.NumCot_item = Cotacao.Num_cot  
                            LEFT JOIN Pessoas 
                            ON ItensCotacao.CodForn_item = Pessoas.cod_pes  
                            WHERE  CodForn_item <> {0} AND {1}
                            GROUP BY CodForn_item, NForn_item, Pessoas.nome_pes, Pessoas.NomeFant_Pes  
                            ORDER BY NForn_item", If(filtrarFornecedor, COD_FORN_FIXO, 0), sql)
                Case TipoCotacao.Servico
                    If numeroCotacaoGeral <> 0 Then
                        sql = String.Format(" NumCotG_cot = {0}", numeroCotacaoGeral)
                    Else
                        sql = String.Format(" Empresa_itemServ = {0} AND NumCot_itemServ = {1}", empresa, numeroCotacao)
                    End If

                    sql = String.Format("SELECT ItensCotacaoServ.CodForn_itemServ as CodForn, ItensCotacaoServ.NForn_itemServ, Pessoas.nome_pes,Pessoas.NomeFant_Pes  
                            FROM Cotacao 
                            INNER JOIN ItensCotacaoServ 
                            ON ItensCotacaoServ.Empresa_ItemServ = Cotacao.Empresa_cot 
                            AND ItensCotacaoServ.NumCot_ItemServ = Cotacao.Num_cot 
                            LEFT JOIN Pessoas 
                            ON ItensCotacaoServ.CodForn_itemServ = Pessoas.cod_pes 
                            WHERE ItensCotacaoServ.CodForn_itemServ <> {0} AND {1}
                            GROUP BY ItensCotacaoServ.CodForn_itemServ, ItensCotacaoServ.NForn_itemServ, Pessoas.nome_pes, Pessoas.NomeFant_Pes  
                            ORDER BY ItensCotacaoServ.NForn_itemServ", If(filtrarFornecedor, COD_FORN_FIXO, 0), sql)
            End Select


            ' A tipoCotacao matching neither case leaves sql empty and it is still executed.
            Return entidade.LoadSqlRecordset(sql, Nothing)

        Catch ex As Exception

            Throw
        End Try

    End Function

    ''' <summary>
    ''' Copies unit prices from payment condition condPgOrigem to condPgDestino. Rows are matched on
    ''' company, quotation, item (service or insumo) and supplier. CROSS APPLY only yields source
    ''' rows with a nonzero price, so destination items lacking such a source keep their current
    ''' price. With cotGeral, the scope is numcotg_cot = codCotacao across companies. Otherwise it
    ''' is num_cot = codCotacao AND empresa_cot = empresa.
    ''' </summary>
    Public Sub DuplicarCondicaoCotacao(ByVal empresa As Short, ByVal condPgOrigem As Short, ByVal condPgDestino As Integer,
                                       ByVal codCotacao As Integer, ByVal cotGeral As Boolean, ByVal tipoCot As Byte)

        Dim sql As String = String.Empty
        Dim ent As New SqlClientEntity
        ' The transaction manager is the one bound to the current thread, so the update joins that
        ' thread's transaction handling rather than a private one.
        Dim tm As TransactionMgr = TransactionMgr.ThreadTransactionMgr

        Try

            ' A new GerCotacao is created only to ask CotacaoServico whether tipoCot is a service
            ' quotation. That choice selects the ItensCotacaoServ or the ItensCotacao update.
            If New GerCotacao().CotacaoServico(tipoCot) Then
                sql = String.Format("UPDATE itenscotacaoserv
                    SET itenscotacaoserv.preco_itemServ = ic.preco_itemServ
                    FROM itenscotacaoserv
                    INNER JOIN cotacao ON cotacao.empresa_cot = itenscotacaoserv.empresa_itemServ
                    AND cotacao.num_cot = itenscotacaoserv.numcot_itemServ
                    CROSS apply (SELECT ic.preco_itemServ
                                 FROM itenscotacaoserv ic
                                 INNER JOIN cotacao ON cotacao.empresa_cot = ic.empresa_itemServ
                                 AND cotacao.num_cot = ic.numcot_itemServ
                                 WHERE {0} = {1} 
                                 AND condpag_itemServ = {2}
                                 AND ic.empresa_itemServ = itenscotacaoserv.empresa_itemServ
                                 AND ic.numcot_itemServ = itenscotacaoserv.numcot_itemServ
                                 AND ic.serv_itemServ = itenscotacaoserv.serv_itemServ
                                 AND ic.CodForn_itemServ = itenscotacaoserv.CodForn_itemServ
                                 AND ISNULL(ic.preco_itemServ, 0) <> 0 ) ic
                    WHERE {3} = {4}
                    AND condpag_itemServ = {5}
                    {6}", If(cotGeral, "numcotg_cot", "num_cot"), codCotacao, condPgOrigem,
                If(cotGeral, "numcotg_cot", "num_cot"), codCotacao, condPgDestino,
                If(Not cotGeral, String.Format(" AND empresa_cot = {0}", empresa), ""))
            Else

                sql = String.Format("UPDATE itenscotacao
                    SET itenscotacao.preco_item = ic.preco_item
                    FROM itenscotacao
                    INNER JOIN cotacao ON cotacao.empresa_cot = itenscotacao.empresa_item
                    AND cotacao.num_cot = itenscotacao.numcot_item 
                    CROSS apply (SELECT ic.preco_item
                                 FROM itenscotacao ic
                                 INNER JOIN cotacao ON cotacao.empresa_cot = ic.empresa_item
                                 AND cotacao.num_cot = ic.numcot_item
                                 WHERE {0} = {1} 
                                 AND condpag_item = {2}
                                 AND ic.empresa_item = itenscotacao.empresa_item
                                 AND ic.numcot_item = itenscotacao.numcot_item
                                 AND ic.CodIns_item = itenscotacao.CodIns_item
                                 AND ic.CodForn_item = itenscotacao.CodForn_item
                                 AND ISNULL(ic.preco_item, 0) <> 0 ) ic
                    WHERE {3} = {4}
                    AND condpag_item = {5}
                    {6}", If(cotGeral, "numcotg_cot", "num_cot"), codCotacao, condPgOrigem,
                If(cotGeral, "numcotg_cot", "num_cot"), codCotacao, condPgDestino,
                If(Not cotGeral, String.Format(" AND empresa_cot = {0}", empresa), ""))
            End If

            ' The transaction wraps only the single UPDATE. The catch rolls it back before
            ' rethrowing, so a failed update leaves prices unchanged.
            tm.BeginTransaction()
            ent.ExecuteSql(sql, Nothing, 1, 0)
            tm.CommitTransaction()

        Catch ex As Exception
            tm.RollbackTransaction()
            Throw
        End Try


    End Sub

    ''' <summary>
    ''' Returns True only when the scoped items for the payment condition exist and every price is
    ''' null or zero. Both window counts run over the whole filtered set, so the outer filter keeps
    ''' all rows or none. For example, 4 items with 4 zeros return 4 rows and give True, and 4 items
    ''' with 3 zeros return none and give False. No items at all also gives False.
    ''' </summary>
    Public Function VerificarSeTodosPrecosCotacaoEstaoZerados(ByVal empresa As Short, ByVal condPagamento As Integer,
                                   ByVal codCotacao As Integer, ByVal cotGeral As Boolean, ByVal tipoCot As Byte) As Boolean

        Dim sql As String = String.Empty
        Dim ent As New SqlClientEntity

        Try

            If New GerCotacao().CotacaoServico(tipoCot) Then
                sql = String.Format("SELECT *
                        FROM
                            (SELECT isnull(itenscotacaoserv.preco_itemServ, 0) preco_itemserv,
                                    count(CASE
                                            WHEN isnull(itenscotacaoserv.preco_itemServ, 0) = 0 THEN 1
                                            Else NULL
                                        End) over() total_registros_zerados,
                                                count(*) over() total_registros
                            From itenscotacaoserv
                            INNER Join cotacao ON cotacao.empresa_cot = itenscotacaoserv.empresa_itemServ
                                                    And cotacao.num_cot = itenscotacaoserv.numcot_itemserv
                            WHERE {0} = {1}
                                    And condpag_itemserv = {2}
                                  {3}) itens
                        WHERE total_registros_zerados = total_registros",
                    If(cotGeral, "numcotg_cot", "num_cot"), codCotacao, condPagamento,
                    If(Not cotGeral, String.Format(" AND empresa_cot = {0}", empresa), ""))
            Else
                sql = String.Format("SELECT *
                        FROM
                          (SELECT isnull(itenscotacao.preco_item, 0) preco_item,
                                  count(CASE
                                            WHEN isnull(itenscotacao.preco_item, 0) = 0 THEN 1
                                            ELSE NULL
                                        END) over() total_registros_zerados,
                                             count(*) over() total_registros
                           FROM itenscotacao
                           INNER JOIN cotacao ON cotacao.empresa_cot = itenscotacao.empresa_item
                                                 AND cotacao.num_cot = itenscotacao.numcot_item
                           WHERE {0} = {1}
                                 AND condpag_item = {2}
                                 {3}) itens
                        WHERE total_registros_zerados = total_registros",
                    If(cotGeral, "numcotg_cot", "num_cot"), codCotacao, condPagamento,
                    If(Not cotGeral, String.Format(" AND empresa_cot = {0}", empresa), ""))
            End If

            ' Any returned row means all prices are zero, so only the row count matters.
            Return ent.LoadSqlRecordset(sql, Nothing).RecordCount <> 0

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Builds the Portuguese confirmation text asking whether prices from one option should be
    ''' carried to another. Conditions 1 to 3 become "Um", "Dois" and "Três". Any other value leaves
    ''' that word empty, so (1, 4) produces "...Opção Um" sejam levados para a "Opção "?".
    ''' </summary>
    Public Function MontarPerguntaSePodeDuplicar(ByVal condPgtoAnterior As Short, ByVal condPgto As Short) As String

        Dim texto As String = String.Empty
        Dim condPgtoAntTex As String = String.Empty
        Dim condPgtoTexto As String = String.Empty

        Select Case condPgtoAnterior
            Case 1
                condPgtoAntTex = "Um"
            Case 2
                condPgtoAntTex = "Dois"
            Case 3
                condPgtoAntTex = "Três"
        End Select

        Select Case condPgto
            Case 1
                condPgtoTexto = "Um"
            Case 2
                condPgtoTexto = "Dois"
            Case 3
                condPgtoTexto = "Três"
        End Select

        ' Doubled quotes inside the literals emit literal quote characters, so each option name
        ' appears in quotes in the message.
        texto = String.Concat("Deseja que os preços da condição ""Opção ", condPgtoAntTex, """ sejam levados para a ""Opção ", condPgtoTexto, """?")

        Return texto

    End Function


    ''' <summary>
    ''' Returns SQL text without running it. The query lists each distinct company, with its
    ''' description, that has a purchase order containing any of the comma-separated insumo codes in
    ''' insumos. Single quotes are doubled so the whole value stays inside one SQL string literal
    ''' passed to dbo.fnSplit with "," as separator.
    ''' </summary>
    Public Function RetornarEmpresasCompraramInsumo(insumos As String) As String

        Try

            Return String.Format("SELECT distinct OrdemCompra.Empresa_Ocp, Empresas.Desc_emp
                    FROM OrdemCompra
                    INNER JOIN [ItensOrdemCompra] AS [ItensOrdemCompra] ON [OrdemCompra].[NumeroOC_Ocp] = [ItensOrdemCompra].[NumeroOC_Ioc]
                    AND [OrdemCompra].[Empresa_Ocp] = [ItensOrdemCompra].[Empresa_Ioc]
                    AND [OrdemCompra].[Obra_Ocp] = [ItensOrdemCompra].[Obra_Ioc]
                    INNER JOIN [Pessoas] AS [Pessoas] ON [OrdemCompra].[CodForn_Ocp] = [Pessoas].[Cod_pes]
                    INNER JOIN Empresas ON empresas.Codigo_emp = OrdemCompra.Empresa_Ocp
                    INNER JOIN dbo.fnSplit('{0}', ',', 0, NULL) AS fs ON fs.value COLLATE SQL_Latin1_General_CP1_CI_AI = CodInsumo_Ioc", Replace(insumos, "'", "''"))
        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Returns the service contracts, contracted person code and name linked to the temporary items
    ''' of one quotation in the given company. Material and service temporary items are merged with
    ''' UNION, so identical company, site, contract and quotation tuples appear once. Each is then
    ''' matched to Contratos on company, site and contract code.
    ''' </summary>
    Public Function RetornarFornContrato(empresa As Short, cotacao As Integer) As Recordset

        Dim itensCot As New ItensCot_temp()

        Try

            itensCot.loadDefaultView(String.Format("SELECT NumContServico_temp, Objeto_cont, CodPes_cont, nome_pes, Cotacao_temp 
                                       FROM ( 
	                                        select i.Empresa_temp, i.Obra_temp, i.NumContServico_temp, i.Cotacao_temp from ItensCot_temp i
	                                        union
	                                        select i.Empresa_ServTemp, i.Obra_ServTemp, i.Contrato_ServTemp, i.Cotacao_ServTemp from ItensCotServ_temp i
                                       ) itenscot_temp
                                       INNER JOIN Contratos ON Contratos.Empresa_cont = itenscot_temp.Empresa_temp
				                                           AND Contratos.Obra_cont = itenscot_temp.Obra_temp
					                                       AND Contratos.Cod_cont = itenscot_temp.NumContServico_temp
                                       INNER JOIN pessoas forn ON forn.cod_pes = Contratos.CodPes_cont
                                       WHERE Empresa_cont = {0}
                                         AND Cotacao_temp = {1}", empresa, cotacao))

            ' The caller receives the loaded view of itensCot, whose columns are the five selected
            ' in the query.
            Return itensCot.DefaultView

        Catch ex As Exception

            Throw
        End Try
    End Function

End Class
