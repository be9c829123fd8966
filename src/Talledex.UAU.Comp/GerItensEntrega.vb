' Reads, writes and reports on delivery-item rows of the ItensEntrega table, each keyed by
' company, quotation, payment condition, supplier, delivery number and an item code. Every method
' creates its own repository object, and the class keeps no state between calls. Before filtering
' on the item code, most methods call GerCotacao.ValidarCotacaoServicoPorEmpresaCotacao: when it
' returns True the code is matched against CodServ_ItensEnt, otherwise against CodIns_ItensEnt.
' Some methods use the repository's Where/Query builder and return a Recordset view. Others build
' SQL text by hand, doubling single quotes in string values. The report methods only return SQL
' strings, which the caller runs.
Option Strict On
Option Explicit On

Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.DAL
Imports UAUADODB
Imports System.Text


''' <summary>
''' Exposed to COM through ComClass. The class has no fields, so a caller may invoke any public
''' method in any order on one instance.
''' </summary>
<ComClass()> Public Class GerItensEntrega
#Region "INSERIR"

    ''' <summary>
    ''' Hands the whole Info object to the repository's Insert. Any exception reaches the caller
    ''' unchanged in type.
    ''' </summary>
    Public Sub InserirItensEntrega(ByVal Info As ItensEntregaInfo)
        Try
            Dim ItensEntrega As New Repositorio.ItensEntrega()

            ItensEntrega.Insert(Info)

        Catch ex As Exception

            Throw ex

        End Try
    End Sub

#End Region

#Region "CONSULTAR"

    ''' <summary>
    ''' Loads by the table's single-column primary key. It returns the repository object itself, so
    ''' the caller reads the loaded columns, or finds none, from that object.
    ''' </summary>
    Public Function ConsultarItensEntregaPorChave(ByVal numItensEnt As Int32) As ItensEntrega

        Try
            Dim itensCotacao As New ItensEntrega()

            itensCotacao.LoadByPrimaryKey(numItensEnt)

            Return itensCotacao
        Catch ex As Exception
            Throw ex
        End Try

    End Function

    ''' <summary>
    ''' Composite-key lookup. The company, quotation, payment condition, supplier and delivery
    ''' number always filter by value. codInsumo filters either the input-code or the service-code
    ''' column, so one string parameter serves both kinds of quotation.
    ''' </summary>
    Public Function ConsultarItensEntregaPorChave(ByVal empresa As Integer, _
                                                  ByVal codInsumo As String, _
                                                  ByVal cotacao As Integer, _
                                                  ByVal condPagto As Byte, _
                                                  ByVal fornecedor As Integer, _
                                                  ByVal numEntrega As Integer) As ItensEntrega
        Try
            Dim ItensCotacao As New ItensEntrega()
            ItensCotacao.Where.Empresa_ItensEnt.Value = empresa
            ItensCotacao.Where.NumCot_ItensEnt.Value = cotacao
            ItensCotacao.Where.CondPag_ItensEnt.Value = condPagto
            ItensCotacao.Where.CodForn_ItensEnt.Value = fornecedor
            ItensCotacao.Where.NumEnt_ItensEnt.Value = numEntrega
            ' The GerCotacao check runs before the load and sends codInsumo to one code column
            ' only. For example, if quotation 15 of company 1 makes the check return True, "S01"
            ' is matched against CodServ_ItensEnt and CodIns_ItensEnt is left unfiltered.
            If Not New GerCotacao().ValidarCotacaoServicoPorEmpresaCotacao(empresa, cotacao) Then
                ItensCotacao.Where.CodIns_ItensEnt.Value = codInsumo
            Else
                ItensCotacao.Where.CodServ_ItensEnt.Value = codInsumo
            End If
            ' The select runs only here, after every Where value is set. Values assigned after
            ' Load would not affect the rows returned.
            ItensCotacao.Query.Load()
            Return ItensCotacao

        Catch ex As Exception
            Throw ex
        End Try

    End Function

#End Region

#Region "ATUALIZAR"


    ''' <summary>
    ''' Updates through the repository's Alter, passing the Info object as received. Which row
    ''' changes depends on the key values inside Info.
    ''' </summary>
    Public Sub AtualizaItensEntrega(ByVal Info As ItensEntregaInfo)
        Try
            Dim ItensCotacao As New ItensEntrega()

            ItensCotacao.Alter(Info)

        Catch ex As Exception
            Throw ex
        End Try
    End Sub

#End Region

#Region "DELETAR"
    ''' <summary>
    ''' Deletes the rows matching all six key parts, and none of them is optional. The parameter
    ''' order (fornecedor before condPagto, codInsumo last) differs from the lookup overload, so
    ''' callers must match by position carefully.
    ''' </summary>
    Public Function DeletaItensEntregaPorChave(ByVal empresa As Integer, _
                                               ByVal fornecedor As Integer, _
                                               ByVal condPagto As Byte, _
                                               ByVal numCotacao As Integer, _
                                               ByVal numEntrega As Integer, _
                                               ByVal codInsumo As String) As Boolean
        Dim itensCotacao As New ItensEntrega()
        Dim resultado As Boolean
        ' Each AppendLine puts one condition on its own line. The leading and trailing spaces in
        ' every fragment keep the SQL keywords apart once the lines are joined.
        Dim comando As New System.Text.StringBuilder
        Try
            ' The numeric values are written into the SQL text unquoted.
            comando.AppendLine(String.Format(" DELETE FROM itensEntrega WHERE Empresa_ItensEnt = {0} ", empresa))
            comando.AppendLine(String.Format(" AND NumCot_ItensEnt = {0} ", numCotacao))
            comando.AppendLine(String.Format(" AND CondPag_ItensEnt = {0} ", condPagto))
            comando.AppendLine(String.Format(" AND CodForn_ItensEnt = {0} ", fornecedor))
            comando.AppendLine(String.Format(" AND NumEnt_ItensEnt = {0} ", numEntrega))
            ' The code condition is chosen after the numeric ones, using the same GerCotacao check
            ' as the lookup. Single quotes are doubled, so a code such as A'B becomes 'A''B' and
            ' stays inside the SQL literal.
            If Not New GerCotacao().ValidarCotacaoServicoPorEmpresaCotacao(empresa, numCotacao) Then
                comando.AppendLine(String.Format(" AND CodIns_ItensEnt =  '{0}' ", Replace(codInsumo, "'", "''")))
            Else
                comando.AppendLine(String.Format(" And CodServ_ItensEnt = '{0}' ", Replace(codInsumo, "'", "''")))
            End If

            ' The value returned by ExecuteSql is not examined, so a delete that matches no rows
            ' still reaches the True assignment below.
            itensCotacao.ExecuteSql(comando.ToString())

            ' The result is set to True once the command has run.
            resultado = True

        Catch ex As Exception
            Throw ex
        End Try
        ' An exception is rethrown before this line, so the method either returns True or throws.
        ' It never returns False.
        Return resultado
    End Function

    ''' <summary>
    ''' Filtered delete in which only the company is required. A value of -1 for a numeric
    ''' parameter, or an empty code, drops that condition. For example, DeletaItensEntrega(1, 20)
    ''' runs DELETE FROM ItensEntrega WHERE Empresa_ItensEnt = 1 And CodForn_ItensEnt = 20. With
    ''' only intEmpresa given, every row of that company matches.
    ''' </summary>
    Public Function DeletaItensEntrega(ByVal intEmpresa As Int32, Optional ByVal intForn As Integer = -1, _
                               Optional ByVal intCondPagto As Integer = -1, Optional ByVal intNumCot As Integer = -1, _
                               Optional ByVal intNumEntrega As Integer = -1, Optional ByVal strCodIns As String = "") As Boolean


        Try
            Dim ItensEntrega As New Repositorio.ItensEntrega()

            Dim SqlWhere As String
            Dim strSql As String

            ' The company condition always starts the WHERE clause, and each optional condition
            ' below is appended with its own leading And.
            SqlWhere = " WHERE Empresa_ItensEnt = " & intEmpresa

            If intForn <> -1 Then
                SqlWhere += " And CodForn_ItensEnt = " & intForn
            End If

            ' intCondPagto is an Integer here, although the by-key delete takes a Byte. Any value
            ' other than -1 is written into the SQL as is.
            If intCondPagto <> -1 Then
                SqlWhere += " And CondPag_ItensEnt = " & intCondPagto
            End If

            ' An empty strCodIns skips the code filter and the GerCotacao call entirely.
            If strCodIns <> "" Then
                ' The service check receives intNumCot exactly as passed, including -1 when no
                ' quotation filter was given.
                If Not New GerCotacao().ValidarCotacaoServicoPorEmpresaCotacao(intEmpresa, intNumCot) Then
                    SqlWhere += " And CodIns_ItensEnt = '" & Replace(strCodIns, "'", "''") & "'"
                Else
                    SqlWhere += " And CodServ_ItensEnt = '" & Replace(strCodIns, "'", "''") & "'"
                End If
            End If

            ' The quotation condition is appended after the code condition. Because the terms are
            ' joined with AND, their order does not change which rows match.
            If intNumCot <> -1 Then
                SqlWhere += " AND NumCot_ItensEnt = " & intNumCot
            End If

            If intNumEntrega <> -1 Then
                SqlWhere = SqlWhere + " AND NumEnt_ItensEnt = " & intNumEntrega
            End If

            strSql = " DELETE FROM ItensEntrega " & SqlWhere

            ' The SQL reaches the database as built, with numbers concatenated unquoted.
            ItensEntrega.ExecuteSql(strSql)

            ' The function name doubles as its return variable. True is set only when ExecuteSql
            ' completes.
            DeletaItensEntrega = True

        Catch ex As Exception
            ' Unlike the other methods here, this one keeps the exception: any failure, whether in
            ' building the SQL, the GerCotacao call or the delete, comes back only as False.
            DeletaItensEntrega = False
        End Try


    End Function
#End Region

#Region "Consulta Recordset"
    ''' <summary>
    ''' Returns delivery items as a Recordset. The condition, quotation and delivery-number filters
    ''' take a caller-chosen Operand (for example, deliveries with a number below 3). Company,
    ''' supplier and code are filtered without setting an operator. As elsewhere, -1 or an empty
    ''' string omits a filter.
    ''' </summary>
    Public Function ConsultaItensEntregaRetornaRecordset(ByVal intEmpresa As Int32, Optional ByVal intForn As Integer = -1, _
                                                 Optional ByVal intCondPagto As Integer = -1, Optional ByVal SinalCondPagto As WhereParameter.Operand = WhereParameter.Operand.Equal, _
                                                 Optional ByVal intNumCot As Integer = -1, Optional ByVal SinalNumCot As WhereParameter.Operand = WhereParameter.Operand.Equal, _
                                                 Optional ByVal intNumEntrega As Integer = -1, Optional ByVal SinalNumEntrega As WhereParameter.Operand = WhereParameter.Operand.Equal, _
                                                 Optional ByVal strCodIns As String = "") As Recordset

        Try
            Dim objItensEntrega As New Repositorio.ItensEntrega()

            objItensEntrega.Query.AddResultColumn("Empresa_ItensEnt")
            objItensEntrega.Query.AddResultColumn("NumCot_ItensEnt")
            objItensEntrega.Query.AddResultColumn("CondPag_ItensEnt")
            ' For service quotations the service code is returned under the alias CodIns_ItensEnt.
            ' A caller therefore reads one column name whichever kind of quotation it is.
            If Not New GerCotacao().ValidarCotacaoServicoPorEmpresaCotacao(intEmpresa, intNumCot) Then
                objItensEntrega.Query.AddResultColumn("CodIns_ItensEnt")
            Else
                objItensEntrega.Query.AddResultColumn("CodServ_ItensEnt", "CodIns_ItensEnt")
            End If

            objItensEntrega.Query.AddResultColumn("CodForn_ItensEnt")
            objItensEntrega.Query.AddResultColumn("NumEnt_ItensEnt")
            ' Only these seven result columns are selected, and the Recordset holds no others.
            objItensEntrega.Query.AddResultColumn("Qtde_ItensEnt")

            ' Here a company of -1 omits the company filter, even though the GerCotacao check
            ' above already ran with -1.
            If intEmpresa <> -1 Then
                objItensEntrega.Where.Empresa_ItensEnt.Value = intEmpresa
            End If

            If intForn <> -1 Then
                objItensEntrega.Where.CodForn_ItensEnt.Value = intForn
            End If

            If intCondPagto <> -1 Then
                ' Operator and Value are set on the same Where parameter. Without the Operator
                ' line the comparison would keep whatever operator the parameter had.
                objItensEntrega.Where.CondPag_ItensEnt.Operator = SinalCondPagto
                objItensEntrega.Where.CondPag_ItensEnt.Value = intCondPagto
            End If

            If intNumCot <> -1 Then
                objItensEntrega.Where.NumCot_ItensEnt.Operator = SinalNumCot
                objItensEntrega.Where.NumCot_ItensEnt.Value = intNumCot
            End If

            If strCodIns <> "" Then
                ' A second GerCotacao call with the same arguments as the one that chose the
                ' result column. The column used for filtering therefore follows the same
                ' decision.
                If Not New GerCotacao().ValidarCotacaoServicoPorEmpresaCotacao(intEmpresa, intNumCot) Then
                    objItensEntrega.Where.CodIns_ItensEnt.Value = strCodIns
                Else
                    objItensEntrega.Where.CodServ_ItensEnt.Value = strCodIns
                End If
            End If

            If intNumEntrega <> -1 Then
                objItensEntrega.Where.NumEnt_ItensEnt.Operator = SinalNumEntrega
                objItensEntrega.Where.NumEnt_ItensEnt.Value = intNumEntrega
            End If

            ' Runs the select with every Where value set above.
            objItensEntrega.Query.Load()

            ' DefaultView exposes the loaded rows as the Recordset the COM caller receives.
            ConsultaItensEntregaRetornaRecordset = objItensEntrega.DefaultView

        Catch ex As Exception
            Throw ex
        End Try


    End Function
#End Region

#Region "ConsultaTotalEntregas"
    ''' <summary>
    ''' Sums Qtde_ItensEnt over the matching rows. COALESCE turns an empty match into 0 instead of
    ''' NULL, so CDbl below receives a number. For example, rows with quantities 10 and 5 and
    ''' strSinalNumEnt "&lt;=" with intNumEnt 2 return 15 when those rows are deliveries 1 and 2.
    ''' </summary>
    Public Function RetornaQtdeTotalItensEntrega(ByVal intEmpresa As Int32, ByVal intNumCot As Int32, ByVal intCodForn As Int32, ByVal bytCondPag As Byte, ByVal strCodIns As String, ByVal intNumEnt As Int32, Optional strSinalNumEnt As String = "=") As Double
        Dim strSql As String
        Dim strSqlWhere As String

        Try
            Dim ItensEntrega As Repositorio.ItensEntrega

            ItensEntrega = New Repositorio.ItensEntrega()
            strSql = "SELECT COALESCE(SUM(Qtde_ItensEnt),0) AS Qtde FROM ItensEntrega "
            ' Company, quotation, payment condition and supplier are always filtered. Only the
            ' code and the delivery number are optional.
            strSqlWhere = " WHERE Empresa_ItensEnt = " & intEmpresa.ToString & " AND NumCot_ItensEnt = " & intNumCot.ToString & " AND CondPag_ItensEnt = " & bytCondPag & " AND CodForn_ItensEnt = " & intCodForn.ToString

            If strCodIns <> "" Then
                If Not New GerCotacao().ValidarCotacaoServicoPorEmpresaCotacao(intEmpresa, intNumCot) Then
                    strSqlWhere += " AND CodIns_ItensEnt = '" & Replace(strCodIns, "'", "''") & "'"
                Else
                    strSqlWhere += " AND CodServ_ItensEnt = '" & Replace(strCodIns, "'", "''") & "'"
                End If
            End If

            ' An intNumEnt of -1 drops the delivery-number condition, and strSinalNumEnt is then
            ' ignored.
            If intNumEnt <> -1 Then
                ' An empty operator falls back to equality.
                If strSinalNumEnt = "" Then
                    strSinalNumEnt = "="
                End If
                ' Only these seven comparison operators can reach the SQL, checked after Trim.
                ' Anything else, such as "=>", is replaced by "=". A padded value such as " <= "
                ' passes and is appended with its spaces, which SQL ignores.
                If Array.IndexOf(New String() {"=", "<>", "!=", "<", "<=", ">", ">="}, strSinalNumEnt.Trim()) < 0 Then
                    strSinalNumEnt = "="
                End If
                strSqlWhere += " AND NumEnt_ItensEnt " & strSinalNumEnt & " " & intNumEnt
            End If

            ' LoadSqlRecordset runs the combined text, and the single aggregated column is read by
            ' its alias, Qtde.
            RetornaQtdeTotalItensEntrega = CDbl(ItensEntrega.LoadSqlRecordset(strSql & strSqlWhere).Fields("Qtde").Value)

        Catch ex As Exception
            Throw ex
        End Try


    End Function
#End Region

#Region "Inner Join FormatarTela"
    ''' <summary>
    ''' Same filters and Operand rules as ConsultaItensEntregaRetornaRecordset. It adds price,
    ''' subtotal and description by joining ItensCotacao and InsumosGeral. The item code is aliased
    ''' InsServ in both branches, and several columns get short aliases (CodForn, Qtde, Preco,
    ''' Descr) that callers read instead of the table names.
    ''' </summary>
    Public Function ConsultaItensEntregaInnerJoin(ByVal intEmpresa As Int32, Optional ByVal intForn As Integer = -1, _
                                                 Optional ByVal intCondPagto As Integer = -1, Optional ByVal SinalCondPagto As WhereParameter.Operand = WhereParameter.Operand.Equal, _
                                                 Optional ByVal intNumCot As Integer = -1, Optional ByVal SinalNumCot As WhereParameter.Operand = WhereParameter.Operand.Equal, _
                                                 Optional ByVal intNumEntrega As Integer = -1, Optional ByVal SinalNumEntrega As WhereParameter.Operand = WhereParameter.Operand.Equal, _
                                                 Optional ByVal strCodIns As String = "") As Recordset
        Try
            Dim objItensEntrega As New Repositorio.ItensEntrega()

            objItensEntrega.Query.AddResultColumn("Empresa_ItensEnt")
            objItensEntrega.Query.AddResultColumn("NumCot_ItensEnt")
            objItensEntrega.Query.AddResultColumn("CondPag_ItensEnt")
            If Not New GerCotacao().ValidarCotacaoServicoPorEmpresaCotacao(intEmpresa, intNumCot) Then
                objItensEntrega.Query.AddResultColumn("CodIns_ItensEnt", "InsServ")
            Else
                objItensEntrega.Query.AddResultColumn("CodServ_ItensEnt", "InsServ")
            End If

            objItensEntrega.Query.AddResultColumn("CodForn_ItensEnt", "CodForn")
            objItensEntrega.Query.AddResultColumn("NumEnt_ItensEnt")
            objItensEntrega.Query.AddResultColumn("Qtde_ItensEnt", "Qtde")
            ' SubTotal is computed in SQL as quantity times price, and a missing price counts as
            ' 0. For example, 4 × 12.50 gives 50.00, while 4 × NULL gives 0 rather than NULL.
            objItensEntrega.Query.AddResultColumn("((Qtde_ItensEnt) * (COALESCE(Preco_item,0))) ", "SubTotal")
            objItensEntrega.Query.AddResultColumn("Preco_item", "Preco")

            ' ItensCotacao is matched on company, quotation, supplier, input code and payment
            ' condition. Each JoinColumn pairs a column of this table with the named column of the
            ' joined one.
            objItensEntrega.Joins.Add("ItensCotacao")
            objItensEntrega.Joins("ItensCotacao").Empresa_ItensEnt.JoinColumn = "Empresa_item"
            objItensEntrega.Joins("ItensCotacao").NumCot_ItensEnt.JoinColumn = "NumCot_item"
            objItensEntrega.Joins("ItensCotacao").CodForn_ItensEnt.JoinColumn = "CodForn_item"
            ' Both joins are keyed on CodIns_ItensEnt regardless of the service check, even when
            ' the result column above comes from CodServ_ItensEnt.
            objItensEntrega.Joins("ItensCotacao").CodIns_ItensEnt.JoinColumn = "CodIns_item"
            objItensEntrega.Joins("ItensCotacao").CondPag_ItensEnt.JoinColumn = "CondPag_item"

            objItensEntrega.Joins.Add("InsumosGeral")
            objItensEntrega.Joins("InsumosGeral").CodIns_ItensEnt.JoinColumn = "Cod_ins"

            ' Descr_ins comes from the joined InsumosGeral. It is added after that join is
            ' declared.
            objItensEntrega.Query.AddResultColumn("Descr_ins", "Descr")

            'verifica se os parametros foram passados, e adiciona ao sql
            If intEmpresa <> -1 Then
                objItensEntrega.Where.Empresa_ItensEnt.Value = intEmpresa
            End If

            If intForn <> -1 Then
                objItensEntrega.Where.CodForn_ItensEnt.Value = intForn
            End If

            If intCondPagto <> -1 Then
                objItensEntrega.Where.CondPag_ItensEnt.Operator = SinalCondPagto
                objItensEntrega.Where.CondPag_ItensEnt.Value = intCondPagto
            End If

            If intNumCot <> -1 Then
                objItensEntrega.Where.NumCot_ItensEnt.Operator = SinalNumCot
                objItensEntrega.Where.NumCot_ItensEnt.Value = intNumCot
            End If

            If strCodIns <> "" Then
                If Not New GerCotacao().ValidarCotacaoServicoPorEmpresaCotacao(intEmpresa, intNumCot) Then
                    objItensEntrega.Where.CodIns_ItensEnt.Value = strCodIns
                Else
                    objItensEntrega.Where.CodServ_ItensEnt.Value = strCodIns
                End If
            End If

            If intNumEntrega <> -1 Then
                objItensEntrega.Where.NumEnt_ItensEnt.Operator = SinalNumEntrega
                objItensEntrega.Where.NumEnt_ItensEnt.Value = intNumEntrega
            End If

            ' Loads with the joins and filters together. The Recordset carries the alias names set
            ' above.
            objItensEntrega.Query.Load()

            ConsultaItensEntregaInnerJoin = objItensEntrega.DefaultView

        Catch ex As Exception
            Throw ex
        End Try
    End Function
#End Region

#Region "VALIDAÇÃO ITENS ENTREGA TOTAL ZERADO"
    ''' <summary>
    ''' Looks for delivery items of one quotation, supplier, payment condition and code whose total
    ''' rounds to zero while the unit price is positive. The first half of the UNION covers inputs
    ''' and the second covers services. For example, a quantity of 0.001 at a price of 3.00 gives
    ''' 0.003, which ROUND(...,2) turns into 0.00, so the row is reported.
    ''' </summary>
    Public Function ValidarItensEntregaTotalZerado(ByVal empresa As Short, ByVal cotacao As Integer, ByVal condPagto As Short, ByVal fornecedor As Integer, ByVal insumo As String) As ResultadoExecucao

        Dim resultado As New ResultadoExecucao
        Dim entrada As New Repositorio.Entrega()
        Try


            'COTAÇÃO
            entrada.loadDefaultView(String.Format("SELECT DISTINCT ROUND(ie.Qtde_ItensEnt * ic.Preco_item,2) AS Total, ig.Cod_ins AS CodigoItem, ig.Descr_ins AS DescrItem, NumCot_ItensEnt, Empresa_ItensEnt, CodForn_ItensEnt, p.nome_pes, e.Desc_emp
                                        FROM ItensEntrega AS ie
                                    INNER JOIN ItensCotacao  AS ic
                                            ON ic.CodForn_item = ie.CodForn_ItensEnt
                                        AND ic.CondPag_item = ie.CondPag_ItensEnt
                                        AND ic.CodIns_item = ie.CodIns_ItensEnt
                                        AND ic.NumCot_item = ie.NumCot_ItensEnt
                                        AND ic.Empresa_item = ie.Empresa_ItensEnt
	                                    INNER JOIN InsumosGeral AS ig
	                                        ON ig.Cod_ins = ic.CodIns_item
	                                    INNER JOIN Pessoas AS p
	                                        ON p.cod_pes = ie.CodForn_ItensEnt
                                        INNER JOIN Empresas AS e
	                                        ON E.Codigo_emp = ie.Empresa_ItensEnt
	                                    WHERE ie.NumCot_ItensEnt = {0}
	                                    AND ie.Empresa_ItensEnt = {1}
                                        AND CondPag_ItensEnt = {2}
                                        AND CodForn_ItensEnt = {3}
                                        AND ie.CodIns_ItensEnt = '{4}'
                                        AND ROUND(ie.Qtde_ItensEnt * ic.Preco_item,2) = 0 
                                        AND ic.Preco_item > 0 
                                    UNION 
                                      SELECT DISTINCT ROUND(ie.Qtde_ItensEnt * ics.Preco_itemServ,2) AS Total, Cod_comp AS CodigoItem, Descr_comp AS DescrItem, NumCot_ItensEnt, Empresa_ItensEnt, CodForn_ItensEnt, p.nome_pes, e.Desc_emp
                                        FROM ItensEntrega AS ie
                                    INNER JOIN ItensCotacaoServ  AS ics
                                            ON ics.CodForn_itemServ = ie.CodForn_ItensEnt
                                        AND ics.CondPag_itemServ = ie.CondPag_ItensEnt
                                        AND ics.Serv_itemServ = ie.CodServ_ItensEnt
                                        AND ics.NumCot_itemServ = ie.NumCot_ItensEnt
                                        AND ics.Empresa_itemServ = ie.Empresa_ItensEnt
	                                    INNER JOIN Composicoes
	                                        ON Cod_comp = ics.Serv_itemServ
	                                    INNER JOIN Pessoas AS p
	                                        ON p.cod_pes = ie.CodForn_ItensEnt
                                        INNER JOIN Empresas AS e
	                                        ON E.Codigo_emp = ie.Empresa_ItensEnt
	                                    WHERE ie.NumCot_ItensEnt = {5}
	                                    AND ie.Empresa_ItensEnt = {6}
                                        AND CondPag_ItensEnt = {7}
                                        AND CodForn_ItensEnt = {8}
                                        AND ie.CodServ_ItensEnt = '{9}'
                                        AND ROUND(ie.Qtde_ItensEnt * ics.Preco_itemServ,2) = 0 
                                        AND ics.Preco_itemServ > 0 ", cotacao, empresa, condPagto, fornecedor, Replace(insumo, "'", "''"), cotacao, empresa, condPagto, fornecedor, Replace(insumo, "'", "''")))

            ' Any matching row makes the check fail. The messages describe the item through
            ' GetColumn on the loaded view, and Sucesso is not set on this path.
            If entrada.RowCount <> 0 Then
                resultado.AddMensagem("O item de entrega está com o total zerado. Verifique os valores do item e a quantidade de entregas informada.")
                ' The empty messages act as blank lines around the company, supplier, quotation
                ' and item details.
                resultado.AddMensagem("")
                resultado.AddMensagem(String.Format("Empresa: {0} - {1}", entrada.GetColumn("Empresa_ItensEnt"), entrada.GetColumn("Desc_emp")))
                resultado.AddMensagem(String.Format("Fornecedor: {0} - {1}", entrada.GetColumn("CodForn_ItensEnt"), entrada.GetColumn("nome_pes")))
                resultado.AddMensagem(String.Format("Cotação: {0}", entrada.GetColumn("NumCot_ItensEnt")))
                resultado.AddMensagem(String.Format("Insumo: {0} - {1}", entrada.GetColumn("CodigoItem"), entrada.GetColumn("DescrItem")))
                resultado.AddMensagem("")
                Return resultado
            End If

            ' Success is reported only when the query found no zero-total row.
            resultado.Sucesso = True
            Return resultado
        Catch ex As Exception
            Throw
        End Try

    End Function
#End Region

#Region "RELATORIO PROJECAO"


    ''' <summary>
    ''' Returns, without running it, the SQL for the input projection report: one row per delivery
    ''' of each simulated item, with price, tax columns, supplier, state and freight flag. A false
    ''' retornarDados gives the same columns with WHERE 0 = 1, so the result has the layout and no
    ''' rows. A codFornecedor of -1 omits the supplier filter.
    ''' </summary>
    Public Function MontarConsultaSqlInsumosEntregas(ByVal cotacao As Integer, ByVal codFornecedor As Integer, ByVal empresa As Integer, ByVal retornarDados As Boolean, Optional obra As String = "", Optional ByVal verPorObra As Boolean = False, Optional ByVal verificarStatus As Boolean = True, Optional ByVal numSimulacao As Integer = 0) As String

        Try

            Dim sqlRelatorio As New StringBuilder()
            Dim Sql As String
            'Rotina para montar as variáveis de coluna, dependendo do ítem
            Dim ipiGeralCot As String
            Dim precoGeralCot As String
            Dim qtdeGeralCot As String
            ' With no obra, the quotation's own price, IPI and quantity columns feed
            ' retornaSqlTotalSemIPI. With an obra, the simulation columns are used instead.
            If obra = "" Then
                ipiGeralCot = "Ipi_item"
                precoGeralCot = "Preco_item"
                qtdeGeralCot = "QtdeCot_item"
            Else
                ipiGeralCot = "Ipi_Simc"
                precoGeralCot = "Preco_Simc"
                qtdeGeralCot = "QtdeSimu_Simc"
            End If


            sqlRelatorio.Append(" SELECT DISTINCT Entrega.Num_ent, Entrega.DataEntrega_ent, ItensSimuladosConf.CodIns_Simc,")

            ' Per-obra mode splits the simulated quantity evenly over the item's number of
            ' deliveries (EntMax). The quantity is first rounded to the quotation's decimal places
            ' (CasaDecQtde_Cot) and the price to CasaDecPreco_Cot. For example, 10 units over 4
            ' deliveries gives 2.5 each, and at a price of 3.333 rounded to 3.33 each subtotal is
            ' 8.33.
            If verPorObra Then
                'sql para mostrar por obra
                sqlRelatorio.AppendLine(" (ROUND(COALESCE(QtdeSimu_Simc, 0), COALESCE(CasaDecQtde_Cot, 0)) / MaximoEntregas.EntMax ) AS SomaQtde,")
                sqlRelatorio.AppendLine(" ROUND((ROUND(COALESCE(QtdeSimu_Simc, 0), COALESCE(CasaDecQtde_Cot, 0)) / MaximoEntregas.EntMax) * ROUND(COALESCE(Preco_Simc, 0), COALESCE(CasaDecPreco_Cot, 0)), 2) AS SubTotal,")
                ' Per-obra mode returns both the undivided total and the sum of the rounded
                ' per-delivery subtotals. In the example above those are 33.33 and 33.32, so a
                ' difference caused by rounding each share is visible.
                sqlRelatorio.AppendLine(" COALESCE(QtdeSimu_Simc, 0) * COALESCE(Preco_Simc, 0) TotalEsperadoDasEntregas, ")
                sqlRelatorio.AppendLine(" SUM(ROUND((ROUND(COALESCE(QtdeSimu_Simc, 0), COALESCE(CasaDecQtde_Cot, 0)) / MaximoEntregas.EntMax) * ROUND(COALESCE(Preco_Simc, 0), COALESCE(CasaDecPreco_Cot, 0)), 2)) OVER(PARTITION BY Cod_pes, CodIns_Simc) SomaSubTotalDivisaoSimples, ")
                ' row_num and MaxNumEntPorForn number and count the rows per supplier and item,
                ' ordered by delivery number.
                sqlRelatorio.AppendLine(" ROW_NUMBER() OVER (PARTITION BY Cod_pes, CodIns_Simc ORDER BY Cod_pes, Entrega.Num_ent) AS row_num, ")
                sqlRelatorio.AppendLine(" COUNT(*) OVER(PARTITION BY Cod_pes, CodIns_Simc) MaxNumEntPorForn, ")
            Else
                'sql para mostar por entrega somente, como estava por padrão.
                sqlRelatorio.AppendLine(" ItensEntrega.Qtde_ItensEnt AS SomaQtde,")
                sqlRelatorio.AppendLine(" ItensEntrega.Qtde_ItensEnt * ItensSimuladosConf.Preco_Simc AS SubTotal,")
            End If
            sqlRelatorio.AppendLine(" ItensSimuladosConf.Preco_Simc, ")
            sqlRelatorio.AppendLine(" ItensCotacao.Marca_item,")
            sqlRelatorio.AppendLine(" InsumosGeral.Descr_ins, ")
            sqlRelatorio.AppendLine(" ItensCotacao.Unid_item, ")
            sqlRelatorio.AppendLine(" Entrega.Empresa_ent, ")
            sqlRelatorio.AppendLine(" ItensSimuladosConf.Cotacao_Simc, ")
            sqlRelatorio.AppendLine(" ItensSimuladosConf.NumSimu_Simc, ")
            sqlRelatorio.AppendLine(" ItensSimuladosConf.Condicao_Simc, ")
            sqlRelatorio.AppendLine(" ItensEntrega.CodForn_ItensEnt, ")
            sqlRelatorio.AppendLine(" ItensCotacao.PorcIpi_Item,")
            sqlRelatorio.AppendLine(" ItensCotacao.PorcIcms_Item,")
            sqlRelatorio.AppendLine(" ItensCotacao.ValorIcms_Item,")
            sqlRelatorio.AppendLine(" COALESCE(Ipi_item, 0) AS Ipi_item,")
            sqlRelatorio.AppendLine(" COALESCE(QtdeCot_item, 0) AS QtdeSimu_Simc,")
            sqlRelatorio.AppendLine(" COALESCE(Preco_item, 0) AS Preco_item,")

            ' Adds the PrecoUnSemIpi and TotalSemIpi columns, built from the column names chosen
            ' above.
            sqlRelatorio.AppendLine(retornaSqlTotalSemIPI(qtdeGeralCot, precoGeralCot, ipiGeralCot) & ", ")
            sqlRelatorio.AppendLine(" p.Cod_pes , p.Nome_Pes ")
            sqlRelatorio.AppendLine(", PesEndereco.UF_pend ")
            sqlRelatorio.AppendLine(", TemFrete_cfc ")

            ' Entrega joins ItensEntrega on all five shared key parts, including the delivery
            ' number, so each item row pairs with its own delivery header.
            sqlRelatorio.AppendLine(" FROM Entrega INNER JOIN ItensEntrega")
            sqlRelatorio.AppendLine(" ON Entrega.Empresa_ent = ItensEntrega.Empresa_ItensEnt")
            sqlRelatorio.AppendLine(" And Entrega.NumCot_ent = ItensEntrega.NumCot_ItensEnt")
            sqlRelatorio.AppendLine(" And Entrega.CondPag_ent = ItensEntrega.CondPag_ItensEnt")
            sqlRelatorio.AppendLine(" And Entrega.CodForn_ent = ItensEntrega.CodForn_ItensEnt")
            sqlRelatorio.AppendLine(" And Entrega.Num_ent = ItensEntrega.NumEnt_ItensEnt")
            ' Only items that have a row in the simulation table for the same company, quotation,
            ' supplier, input and condition are kept.
            sqlRelatorio.AppendLine(" INNER JOIN ItensSimuladosConf")
            sqlRelatorio.AppendLine(" ON ItensEntrega.Empresa_ItensEnt = ItensSimuladosConf.Empresa_Simc")
            sqlRelatorio.AppendLine(" And ItensEntrega.NumCot_ItensEnt = ItensSimuladosConf.Cotacao_Simc")
            sqlRelatorio.AppendLine(" And ItensEntrega.CodForn_ItensEnt = ItensSimuladosConf.CodForn_Simc")
            sqlRelatorio.AppendLine(" And ItensEntrega.CodIns_ItensEnt = ItensSimuladosConf.CodIns_Simc")
            sqlRelatorio.AppendLine(" And ItensEntrega.CondPag_ItensEnt = ItensSimuladosConf.Condicao_Simc")
            ' LEFT JOIN keeps the row when no person matches the supplier. Cod_pes and Nome_Pes
            ' are then NULL.
            sqlRelatorio.AppendLine(" LEFT JOIN Pessoas AS p ")
            sqlRelatorio.AppendLine("  ON p.cod_pes = Entrega.CodForn_ent ")
            sqlRelatorio.AppendLine(" INNER JOIN ItensCotacao")
            sqlRelatorio.AppendLine(" ON ItensEntrega.Empresa_ItensEnt = ItensCotacao.Empresa_item")
            sqlRelatorio.AppendLine(" And ItensEntrega.NumCot_ItensEnt = ItensCotacao.NumCot_item")
            sqlRelatorio.AppendLine(" And ItensEntrega.CodIns_ItensEnt = ItensCotacao.CodIns_item")
            sqlRelatorio.AppendLine(" And ItensEntrega.CodForn_ItensEnt = ItensCotacao.CodForn_item")
            sqlRelatorio.AppendLine(" And ItensEntrega.CondPag_ItensEnt = ItensCotacao.CondPag_item")
            sqlRelatorio.AppendLine(" INNER JOIN InsumosGeral ON InsumosGeral.Cod_ins = ItensEntrega.CodIns_ItensEnt")
            ' The MaximoEntregas subquery counts ItensEntrega rows per company, quotation,
            ' supplier, input and condition, giving EntMax for the division above. It uses the
            ' same company, quotation and optional supplier filter as the outer query.
            If verPorObra Then
                'apresentar os itens por obra
                sqlRelatorio.AppendLine(" INNER JOIN (SELECT COUNT(*) AS EntMax, Empresa_ItensEnt, NumCot_ItensEnt, CodForn_ItensEnt, CodIns_ItensEnt, CondPag_ItensEnt")
                sqlRelatorio.AppendLine("         From ItensEntrega")
                sqlRelatorio.AppendLine(String.Format("         Where Empresa_ItensEnt = {0}", empresa))
                sqlRelatorio.AppendLine(String.Format("                And NumCot_ItensEnt = {0}", cotacao))
                If codFornecedor <> -1 Then
                    sqlRelatorio.AppendLine(String.Format("                And CodForn_ItensEnt = {0}", codFornecedor))
                End If
                sqlRelatorio.AppendLine("         Group By Empresa_ItensEnt, NumCot_ItensEnt, CodForn_ItensEnt, CodIns_ItensEnt, CondPag_ItensEnt")
                sqlRelatorio.AppendLine(" ) AS MaximoEntregas")
                sqlRelatorio.AppendLine("   ON ItensEntrega.Empresa_ItensEnt = MaximoEntregas.Empresa_ItensEnt")
                sqlRelatorio.AppendLine("      And ItensEntrega.NumCot_ItensEnt = MaximoEntregas.NumCot_ItensEnt")
                sqlRelatorio.AppendLine("      And ItensEntrega.CondPag_ItensEnt = MaximoEntregas.CondPag_ItensEnt")
                sqlRelatorio.AppendLine("      And ItensEntrega.CodIns_ItensEnt = MaximoEntregas.CodIns_ItensEnt")
                sqlRelatorio.AppendLine("      And ItensEntrega.CodForn_ItensEnt = MaximoEntregas.CodForn_ItensEnt")
                ' Cotacao supplies CasaDecQtde_Cot and CasaDecPreco_Cot. It is joined only in
                ' per-obra mode, which is the only mode whose columns use them, so the two
                ' verPorObra blocks must change together.
                sqlRelatorio.AppendLine("        INNER JOIN Cotacao")
                sqlRelatorio.AppendLine("            ON  Empresa_item = Empresa_cot")
                sqlRelatorio.AppendLine("            And NumCot_item = Num_cot")
            End If
            ' Only the supplier address with Tipo_pend 0 supplies UF_pend. The LEFT JOIN leaves
            ' UF_pend NULL when there is none.
            sqlRelatorio.AppendLine(" LEFT JOIN PesEndereco ")
            sqlRelatorio.AppendLine("    ON PesEndereco.CodPes_pend = ItensEntrega.CodForn_ItensEnt ")
            sqlRelatorio.AppendLine("    And Tipo_pend = 0 ")
            ' ComentFornCot provides TemFrete_cfc and is matched on the delivery's comment type.
            ' The LEFT JOIN leaves the flag NULL when no comment row exists.
            sqlRelatorio.AppendLine(" LEFT JOIN ComentFornCot on ComentFornCot.Empresa_cfc = Entrega.Empresa_ent
					            AND ComentFornCot.NumCot_cfc = entrega.NumCot_ent
					            AND ComentFornCot.CodForn_cfc = entrega.CodForn_ent
					            AND ComentFornCot.NumCondPgto_cfc = entrega.CondPag_ent
					            AND ComentFornCot.TipoComent_cfc = entrega.TipoComent_ent ")


            If retornarDados Then
                sqlRelatorio.AppendLine(String.Format(" WHERE (Entrega.Empresa_ent = {0}) ", empresa))
                sqlRelatorio.AppendLine(String.Format("   And (Entrega.NumCot_ent = {0}) ", cotacao))
                If codFornecedor <> -1 Then
                    sqlRelatorio.AppendLine(String.Format("   And (Entrega.CodForn_ent = {0}) ", codFornecedor))
                End If
                ' Rows whose quantity times simulated price is zero are left out of the report.
                sqlRelatorio.AppendLine("   And (ItensEntrega.Qtde_ItensEnt * ItensSimuladosConf.Preco_Simc) <> 0 ")
                ' With verificarStatus, only simulated items marked approved (Aprovado = 1) are
                ' listed.
                If verificarStatus Then
                    sqlRelatorio.AppendLine("  And ItensSimuladosConf.Aprovado_Simc = 1 ")
                End If
                If obra <> "" Then
                    sqlRelatorio.AppendLine(String.Format("   And (ItensSimuladosConf.Obra_Simc = '{0}') ", Replace(obra, "'", "''")))
                End If
                If numSimulacao > 0 Then
                    ' NumSimu_sim is already in the renamed form. It matches a column only because
                    ' numSimulacao > 0 also triggers the renaming below.
                    sqlRelatorio.AppendLine(String.Format("  and NumSimu_sim = {0} ", numSimulacao))
                End If
            Else
                sqlRelatorio.AppendLine(" WHERE 0 = 1 ")
            End If




            Sql = sqlRelatorio.ToString
            ' When a simulation number is given, every ItensSimuladosConf becomes ItensSimulados
            ' and every _Simc becomes _Sim across the whole text. This includes the chosen column
            ' names and output aliases, so a caller then reads, for example, CodIns_Sim and
            ' QtdeSimu_Sim instead of the _Simc names.
            If numSimulacao > 0 Then
                Sql = Replace(sqlRelatorio.ToString, "ItensSimuladosConf", "ItensSimulados")
                Sql = Replace(Sql, "_Simc", "_Sim")
            End If

            Return Sql
        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Service counterpart of the input report, using the same parameters and the same per-obra
    ''' division and filters. Service columns are aliased to the input query's names (CodIns_Simc,
    ''' Descr_ins, Unid_item, Preco_Simc, and so on), and the tax columns are filled with 0, so both
    ''' queries return the same column names.
    ''' </summary>
    Public Function MontarConsultaSqlServicosEntregas(ByVal cotacao As Integer, ByVal codFornecedor As Integer, ByVal empresa As Integer, ByVal retornarDados As Boolean, Optional obra As String = "", Optional ByVal verPorObra As Boolean = False, Optional ByVal verificarStatus As Boolean = True, Optional ByVal numSimulacao As Integer = 0) As String

        Dim sqlRelatorio As New StringBuilder()
        Try

            Dim Sql As String


            sqlRelatorio.Append(" SELECT DISTINCT Entrega.Num_ent, Entrega.DataEntrega_ent, ItensSimuladosConfServ.Serv_SimcServ AS CodIns_Simc, ")
            ' Per-obra mode divides the service quantity over EntMax, exactly as in
            ' MontarConsultaSqlInsumosEntregas, partitioning by supplier and service code.
            If verPorObra Then
                'sql para mostrar por obra
                sqlRelatorio.AppendLine(" (ROUND(COALESCE(QtdeSimu_SimcServ, 0), COALESCE(CasaDecQtde_Cot, 0)) / MaximoEntregas.EntMax ) AS SomaQtde,")
                sqlRelatorio.AppendLine(" ROUND((ROUND(COALESCE(QtdeSimu_SimcServ, 0), COALESCE(CasaDecQtde_Cot, 0)) / MaximoEntregas.EntMax) * ROUND(COALESCE(Preco_SimcServ, 0), COALESCE(CasaDecPreco_Cot, 0)), 2) AS SubTotal,")
                sqlRelatorio.AppendLine(" COALESCE(QtdeSimu_SimcServ, 0) * COALESCE(Preco_SimcServ, 0) TotalEsperadoDasEntregas, ")
                sqlRelatorio.AppendLine(" SUM(ROUND((ROUND(COALESCE(QtdeSimu_SimcServ, 0), COALESCE(CasaDecQtde_Cot, 0)) / MaximoEntregas.EntMax) * ROUND(COALESCE(Preco_SimcServ, 0), COALESCE(CasaDecPreco_Cot, 0)), 2)) OVER(PARTITION BY Cod_pes, Serv_SimcServ) SomaSubTotalDivisaoSimples, ")
                sqlRelatorio.AppendLine(" ROW_NUMBER() OVER (PARTITION BY Cod_pes, Serv_SimcServ ORDER BY Cod_pes, Entrega.Num_ent) AS row_num, ")
                sqlRelatorio.AppendLine(" COUNT(*) OVER(PARTITION BY Cod_pes, Serv_SimcServ) MaxNumEntPorForn, ")
            Else
                sqlRelatorio.AppendLine(" ItensEntrega.Qtde_ItensEnt AS SomaQtde,")
                sqlRelatorio.AppendLine(" ItensEntrega.Qtde_ItensEnt * ItensSimuladosConfServ.Preco_SimcServ AS SubTotal,")
            End If
            ' Unlike the input query, the price columns here are always simulation or service
            ' columns. There is no obra-based choice of column names.
            sqlRelatorio.AppendLine(" ItensSimuladosConfServ.Preco_SimcServ AS Preco_Simc, ")
            sqlRelatorio.AppendLine(" '' AS Marca_item, ")
            sqlRelatorio.AppendLine(" Composicoes.Descr_comp AS Descr_ins, ")
            sqlRelatorio.AppendLine(" ItensCotacaoServ.Unid_ItemServ AS Unid_item, ")
            sqlRelatorio.AppendLine(" Entrega.Empresa_ent, ")
            sqlRelatorio.AppendLine(" ItensSimuladosConfServ.Cotacao_SimcServ AS Cotacao_Simc, ")
            sqlRelatorio.AppendLine(" ItensSimuladosConfServ.NumSimu_SimcServ AS NumSimu_Simc, ")
            sqlRelatorio.AppendLine(" ItensSimuladosConfServ.Condicao_SimcServ AS Condicao_Simc, ")
            sqlRelatorio.AppendLine(" ItensEntrega.CodForn_ItensEnt, ")
            sqlRelatorio.AppendLine(" 0 AS PorcIpi_Item, ")
            sqlRelatorio.AppendLine(" 0 AS PorcIcms_Item , ")
            sqlRelatorio.AppendLine(" 0 AS ValorIcms_Item, ")
            sqlRelatorio.AppendLine(" 0 AS Ipi_item, ")
            sqlRelatorio.AppendLine(" COALESCE(QtdeCot_itemServ, 0) AS QtdeSimu_Simc, ")
            sqlRelatorio.AppendLine(" COALESCE(Preco_itemServ, 0) AS Preco_item, ")

            ' Services carry no IPI, so the columns that retornaSqlTotalSemIPI produces for inputs
            ' are constant zeros here.
            sqlRelatorio.AppendLine(" 0 AS PrecoUnSemIpi, ")
            sqlRelatorio.AppendLine(" 0 AS TotalSemIpi, ")
            sqlRelatorio.AppendLine(" p.Cod_pes , p.Nome_Pes ")
            sqlRelatorio.AppendLine(", PesEndereco.UF_pend ")
            sqlRelatorio.AppendLine(", TemFrete_cfc ")

            sqlRelatorio.AppendLine(" FROM Entrega INNER JOIN ItensEntrega")
            sqlRelatorio.AppendLine(" ON Entrega.Empresa_ent = ItensEntrega.Empresa_ItensEnt")
            sqlRelatorio.AppendLine(" And Entrega.NumCot_ent = ItensEntrega.NumCot_ItensEnt")
            sqlRelatorio.AppendLine(" And Entrega.CondPag_ent = ItensEntrega.CondPag_ItensEnt")
            sqlRelatorio.AppendLine(" And Entrega.CodForn_ent = ItensEntrega.CodForn_ItensEnt")
            sqlRelatorio.AppendLine(" And Entrega.Num_ent = ItensEntrega.NumEnt_ItensEnt")
            ' Items are matched through CodServ_ItensEnt instead of CodIns_ItensEnt, both for the
            ' simulation and for the service quotation.
            sqlRelatorio.AppendLine(" INNER JOIN ItensSimuladosConfServ")
            sqlRelatorio.AppendLine(" ON ItensEntrega.Empresa_ItensEnt = ItensSimuladosConfServ.Empresa_SimcServ")
            sqlRelatorio.AppendLine(" And ItensEntrega.NumCot_ItensEnt = ItensSimuladosConfServ.Cotacao_SimcServ")
            sqlRelatorio.AppendLine(" And ItensEntrega.CodForn_ItensEnt = ItensSimuladosConfServ.CodForn_SimcServ")
            sqlRelatorio.AppendLine(" And ItensEntrega.CodServ_ItensEnt = ItensSimuladosConfServ.Serv_SimcServ")
            sqlRelatorio.AppendLine(" And ItensEntrega.CondPag_ItensEnt = ItensSimuladosConfServ.Condicao_SimcServ")
            sqlRelatorio.AppendLine(" LEFT JOIN Pessoas AS p ")
            sqlRelatorio.AppendLine("  ON p.cod_pes = Entrega.CodForn_ent ")
            sqlRelatorio.AppendLine(" INNER JOIN ItensCotacaoServ")
            sqlRelatorio.AppendLine(" ON ItensEntrega.Empresa_ItensEnt = ItensCotacaoServ.Empresa_itemServ")
            sqlRelatorio.AppendLine(" And ItensEntrega.NumCot_ItensEnt = ItensCotacaoServ.NumCot_itemServ")
            sqlRelatorio.AppendLine(" And ItensEntrega.CodServ_ItensEnt = ItensCotacaoServ.Serv_ItemServ")
            sqlRelatorio.AppendLine(" And ItensEntrega.CodForn_ItensEnt = ItensCotacaoServ.CodForn_itemServ")
            sqlRelatorio.AppendLine(" And ItensEntrega.CondPag_ItensEnt = ItensCotacaoServ.CondPag_itemServ")
            sqlRelatorio.AppendLine(" INNER Join Composicoes ON Cod_comp = ItensEntrega.CodServ_ItensEnt")
            If verPorObra Then
                'apresentar os itens por obra
                sqlRelatorio.AppendLine(" INNER JOIN (SELECT COUNT(*) AS EntMax, Empresa_ItensEnt, NumCot_ItensEnt, CodForn_ItensEnt, CodServ_ItensEnt AS CodIns_ItensEnt, CondPag_ItensEnt")
                sqlRelatorio.AppendLine("         From ItensEntrega")
                sqlRelatorio.AppendLine(String.Format("         Where Empresa_ItensEnt = {0}", empresa))
                sqlRelatorio.AppendLine(String.Format("                And NumCot_ItensEnt = {0}", cotacao))
                If codFornecedor <> -1 Then
                    sqlRelatorio.AppendLine(String.Format("                And CodForn_ItensEnt = {0}", codFornecedor))
                End If
                sqlRelatorio.AppendLine("         Group By Empresa_ItensEnt, NumCot_ItensEnt, CodForn_ItensEnt, CodServ_ItensEnt, CondPag_ItensEnt")
                sqlRelatorio.AppendLine(" ) As MaximoEntregas")
                sqlRelatorio.AppendLine("   On ItensEntrega.Empresa_ItensEnt = MaximoEntregas.Empresa_ItensEnt")
                sqlRelatorio.AppendLine("      And ItensEntrega.NumCot_ItensEnt = MaximoEntregas.NumCot_ItensEnt")
                sqlRelatorio.AppendLine("      And ItensEntrega.CondPag_ItensEnt = MaximoEntregas.CondPag_ItensEnt")
                sqlRelatorio.AppendLine("      And ItensEntrega.CodServ_ItensEnt = MaximoEntregas.CodIns_ItensEnt")
                sqlRelatorio.AppendLine("      And ItensEntrega.CodForn_ItensEnt = MaximoEntregas.CodForn_ItensEnt")
                ' Cotacao supplies the decimal-place columns used only in per-obra mode, joined on
                ' the service quotation's keys.
                sqlRelatorio.AppendLine("        INNER JOIN Cotacao")
                sqlRelatorio.AppendLine("            On  Empresa_itemServ = Empresa_cot")
                sqlRelatorio.AppendLine("            And NumCot_itemServ = Num_cot")
            End If
            sqlRelatorio.AppendLine(" LEFT JOIN PesEndereco ")
            sqlRelatorio.AppendLine("    On PesEndereco.CodPes_pend = ItensEntrega.CodForn_ItensEnt ")
            sqlRelatorio.AppendLine("    And Tipo_pend = 0 ")
            sqlRelatorio.AppendLine(" LEFT JOIN ComentFornCot ON ComentFornCot.Empresa_cfc = Entrega.Empresa_ent
					                                  AND ComentFornCot.NumCot_cfc = entrega.NumCot_ent
					                                  AND ComentFornCot.CodForn_cfc = entrega.CodForn_ent
					                                  AND ComentFornCot.NumCondPgto_cfc = entrega.CondPag_ent
					                                  AND ComentFornCot.TipoComent_cfc = entrega.TipoComent_ent ")

            If retornarDados Then
                sqlRelatorio.AppendLine(String.Format(" WHERE (Entrega.Empresa_ent = {0}) ", empresa))
                sqlRelatorio.AppendLine(String.Format("   And (Entrega.NumCot_ent = {0}) ", cotacao))
                If codFornecedor <> -1 Then
                    sqlRelatorio.AppendLine(String.Format("   And (Entrega.CodForn_ent = {0}) ", codFornecedor))
                End If
                sqlRelatorio.AppendLine("   And (ItensEntrega.Qtde_ItensEnt * ItensSimuladosConfServ.Preco_SimcServ) <> 0 ")
                If verificarStatus Then
                    sqlRelatorio.AppendLine("  And ItensSimuladosConfServ.Aprovado_SimcServ = 1 ")
                End If
                If obra <> "" Then
                    sqlRelatorio.AppendLine(String.Format("   And (ItensSimuladosConfServ.Obra_SimcServ = '{0}') ", Replace(obra, "'", "''")))
                End If
                If numSimulacao > 0 Then
                    ' NumSimu_SimServ exists only after the renaming below turns NumSimu_SimcServ
                    ' into it. The same numSimulacao > 0 condition guards both.
                    sqlRelatorio.AppendLine(String.Format("  and NumSimu_SimServ = {0} ", numSimulacao))
                End If
            Else
                sqlRelatorio.AppendLine(" WHERE 0 = 1 ")
            End If

            Sql = sqlRelatorio.ToString
            ' Replaces ItensSimuladosConfServ with ItensSimuladosServ, then _Simc with _Sim. This
            ' turns every _SimcServ column into _SimServ and renames the output aliases ending in
            ' _Simc.
            If numSimulacao > 0 Then
                Sql = Replace(sqlRelatorio.ToString, "ItensSimuladosConfServ", "ItensSimuladosServ")
                Sql = Replace(Sql, "_Simc", "_Sim")
            End If

            Return Sql
        Catch ex As Exception
            Throw
        End Try


    End Function

    ''' <summary>
    ''' Builds the SQL for simulated services with no delivery record, so they still appear in the
    ''' report as one row. Num_ent is fixed at 1 and the date comes from DtInicio_ServTemp. The
    ''' parameter order differs from the delivery versions: numSimulacao comes before verPorObra,
    ''' and there is no verificarStatus.
    ''' </summary>
    Public Function MontarConsultaSqlServicosSemEntregas(ByVal cotacao As Integer, ByVal codFornecedor As Integer, ByVal empresa As Integer, ByVal retornarDados As Boolean, Optional obra As String = "", Optional ByVal numSimulacao As Integer = 0, Optional ByVal verPorObra As Boolean = False) As String
        Try

            Dim Sql As String
            Dim sqlRelatorio As New StringBuilder()

            Dim generalColunaPreco As String
            Dim generalColunaQtde As String
            ' These column names are used only in per-obra mode. With no obra they point at the
            ' service quotation's price and quantity.
            If obra = "" Then
                generalColunaPreco = "Preco_ItemServ"
                generalColunaQtde = "QtdeCot_ItemServ"
            Else
                generalColunaPreco = "Preco_SimcServ"
                generalColunaQtde = "QtdeSimu_SimcServ"
            End If

            sqlRelatorio.Append(" SELECT DISTINCT 1 AS Num_ent, DtInicio_ServTemp AS DataEntrega_ent, ItensSimuladosConfServ.Serv_SimcServ AS CodIns_Simc, ")

            ' Per-obra mode returns the whole quantity undivided, since there are no deliveries to
            ' split it over. The per-delivery window columns are zero placeholders so the column
            ' list matches the delivery queries.
            If verPorObra Then
                sqlRelatorio.AppendLine(String.Format("{0} AS SomaQtde,", generalColunaQtde))
                sqlRelatorio.AppendLine(String.Format(" ROUND( ( COALESCE({0}, 0) ) * ROUND(COALESCE({1} , 0), COALESCE(CasaDecPreco_Cot, 0)),  2 )  AS SubTotal, ", generalColunaQtde, generalColunaPreco))
                sqlRelatorio.AppendLine(" 0 AS TotalEsperadoDasEntregas, ")
                sqlRelatorio.AppendLine(" 0 AS SomaSubTotalDivisaoSimples, ")
                sqlRelatorio.AppendLine(" 0 AS row_num, ")
                sqlRelatorio.AppendLine(" 0 AS MaxNumEntPorForn, ")
            Else
                sqlRelatorio.AppendLine(" QtdeSimu_SimcServ AS SomaQtde,")
                sqlRelatorio.AppendLine(" QtdeSimu_SimcServ * ItensSimuladosConfServ.Preco_SimcServ AS SubTotal,")
            End If
            sqlRelatorio.AppendLine(" ItensSimuladosConfServ.Preco_SimcServ AS Preco_Simc, ")
            sqlRelatorio.AppendLine(" '' AS Marca_item, ")
            sqlRelatorio.AppendLine(" Composicoes.Descr_comp AS Descr_ins, ")
            sqlRelatorio.AppendLine(" ItensCotacaoServ.Unid_ItemServ AS Unid_item, ")
            sqlRelatorio.AppendLine(" ItensSimuladosConfServ.Empresa_SimcServ AS Empresa_ent, ")
            sqlRelatorio.AppendLine(" ItensSimuladosConfServ.Cotacao_SimcServ AS Cotacao_Simc, ")
            sqlRelatorio.AppendLine(" ItensSimuladosConfServ.NumSimu_SimcServ AS NumSimu_Simc, ")
            sqlRelatorio.AppendLine(" Simulacoes.NumCond_Sml AS Condicao_Simc, ")
            sqlRelatorio.AppendLine(" ItensSimuladosConfServ.CodForn_SimcServ AS CodForn_ItensEnt, ")
            sqlRelatorio.AppendLine(" 0 AS PorcIpi_Item, ")
            sqlRelatorio.AppendLine(" 0 AS PorcIcms_Item , ")
            sqlRelatorio.AppendLine(" 0 AS ValorIcms_Item, ")
            sqlRelatorio.AppendLine(" 0 AS Ipi_item, ")
            sqlRelatorio.AppendLine(" COALESCE(QtdeCot_ItemServ, 0) AS QtdeSimu_Simc, ")
            sqlRelatorio.AppendLine(" COALESCE(ItensSimuladosConfServ.Preco_SimcServ, 0) AS Preco_item, ")
            sqlRelatorio.AppendLine(" Preco_SimcServ AS PrecoUnSemIpi, ")
            sqlRelatorio.AppendLine(" COALESCE(QtdeCot_ItemServ, 0) * Preco_SimcServ AS TotalSemIpi, ")
            sqlRelatorio.AppendLine(" p.Cod_pes, ")
            sqlRelatorio.AppendLine(" p.Nome_Pes ")
            sqlRelatorio.AppendLine(", PesEndereco.UF_pend ")
            ' A constant 255 stands in the freight-flag column, since no ComentFornCot row is
            ' joined here.
            sqlRelatorio.AppendLine(", 255 TemFrete_cfc  ")

            sqlRelatorio.AppendLine(" FROM ItensSimuladosConfServ ")

            sqlRelatorio.AppendLine("INNER JOIN Simulacoes ")
            sqlRelatorio.AppendLine("   ON ItensSimuladosConfServ.Empresa_SimcServ = Simulacoes.Empresa_sml ")
            sqlRelatorio.AppendLine("  AND ItensSimuladosConfServ.Cotacao_SimcServ = Simulacoes.NumCot_sml ")
            sqlRelatorio.AppendLine("  AND ItensSimuladosConfServ.NumSimu_SimcServ = Simulacoes.Numero_Sml ")

            sqlRelatorio.AppendLine(" LEFT JOIN Pessoas AS p ")
            sqlRelatorio.AppendLine("   ON p.cod_pes = ItensSimuladosConfServ.CodForn_SimcServ ")

            sqlRelatorio.AppendLine("INNER JOIN ItensCotacaoServ ")
            sqlRelatorio.AppendLine("   ON ItensSimuladosConfServ.Empresa_SimcServ = ItensCotacaoServ.Empresa_ItemServ ")
            sqlRelatorio.AppendLine("  AND ItensSimuladosConfServ.Cotacao_SimcServ = ItensCotacaoServ.NumCot_ItemServ ")
            sqlRelatorio.AppendLine("  AND ItensSimuladosConfServ.CodForn_SimcServ = ItensCotacaoServ.CodForn_ItemServ ")
            sqlRelatorio.AppendLine("  AND ItensSimuladosConfServ.Serv_SimcServ = ItensCotacaoServ.Serv_ItemServ ")
            ' The payment condition comes from the simulation header (Simulacoes.NumCond_Sml), not
            ' from a delivery.
            sqlRelatorio.AppendLine("  AND Simulacoes.NumCond_Sml = ItensCotacaoServ.CondPag_ItemServ ")

            ' The ItensCotServ_temp join also requires a matching obra only when no simulation
            ' number is given.
            sqlRelatorio.AppendLine("INNER Join ItensCotServ_temp ON Empresa_ServTemp = Empresa_SimcServ ")
            If numSimulacao = 0 Then
                sqlRelatorio.AppendLine("And Obra_ServTemp = Obra_SimcServ ")
            End If
            sqlRelatorio.AppendLine("And Cotacao_ServTemp = Cotacao_SimcServ ")
            sqlRelatorio.AppendLine("And Serv_ServTemp = Serv_SimcServ ")

            sqlRelatorio.AppendLine("INNER JOIN Cotacao ")
            sqlRelatorio.AppendLine("   ON  Empresa_ItemServ = Empresa_cot ")
            sqlRelatorio.AppendLine("  AND NumCot_ItemServ = Num_cot ")

            sqlRelatorio.AppendLine("INNER JOIN Composicoes ")
            sqlRelatorio.AppendLine("   ON Composicoes.Cod_comp = ItensCotacaoServ.Serv_ItemServ ")

            sqlRelatorio.AppendLine(" LEFT JOIN PesEndereco ")
            sqlRelatorio.AppendLine("   ON PesEndereco.CodPes_pend = ItensCotacaoServ.CodForn_ItemServ ")
            sqlRelatorio.AppendLine("   AND Tipo_pend = 0 ")

            ' The Entrega LEFT JOIN has no delivery number in its key. Any delivery header for the
            ' same company, quotation, condition and supplier therefore counts as a match.
            sqlRelatorio.AppendLine("LEFT JOIN Entrega ")
            sqlRelatorio.AppendLine("ON Entrega.Empresa_ent = ItensSimuladosConfServ.Empresa_SimcServ ")
            sqlRelatorio.AppendLine("AND Entrega.NumCot_ent = ItensSimuladosConfServ.Cotacao_SimcServ ")
            sqlRelatorio.AppendLine("AND Entrega.CondPag_ent = ItensSimuladosConfServ.Condicao_SimcServ ")
            sqlRelatorio.AppendLine("AND Entrega.CodForn_ent = ItensSimuladosConfServ.CodForn_SimcServ ")



            If retornarDados Then
                sqlRelatorio.AppendLine(String.Format(" WHERE Empresa_SimcServ = {0} ", empresa))
                sqlRelatorio.AppendLine(String.Format("   AND Cotacao_SimcServ =  {0} ", cotacao))
                If codFornecedor <> -1 Then
                    sqlRelatorio.AppendLine(String.Format("   AND (ItensSimuladosConfServ.CodForn_SimcServ = {0}) ", codFornecedor))
                End If
                ' Services whose requested quantity times quoted price is zero are excluded.
                sqlRelatorio.AppendLine("   AND ItensCotacaoServ.QtdeSolicit_ItemServ * ItensCotacaoServ.Preco_ItemServ <> 0 ")
                If obra <> "" Then
                    sqlRelatorio.AppendLine(String.Format("   AND (ItensSimuladosConfServ.Obra_SimcServ = '{0}') ", Replace(obra, "'", "''")))
                End If
                If numSimulacao > 0 Then
                    sqlRelatorio.AppendLine(String.Format("  AND NumSimu_SimcServ = {0} ", numSimulacao))
                End If
                ' Keeps only the rows the Entrega LEFT JOIN failed to match, meaning services with
                ' no delivery header at all.
                sqlRelatorio.AppendLine(" AND Entrega.Empresa_ent IS NULL ")
            Else
                sqlRelatorio.AppendLine(" WHERE 0 = 1 ")
            End If


            Sql = sqlRelatorio.ToString
            ' The same renaming as in the other service query switches to the ItensSimuladosServ
            ' table and its _SimServ columns when a simulation number is given.
            If numSimulacao > 0 Then
                Sql = Replace(sqlRelatorio.ToString, "ItensSimuladosConfServ", "ItensSimuladosServ")
                Sql = Replace(Sql, "_Simc", "_Sim")
            End If

            Return Sql
        Catch ex As Exception
            Throw
        End Try


    End Function

    ''' <summary>
    ''' Returns a SQL fragment with two columns, built from the column names passed in. With price
    ''' 110, IPI 10 and quantity 3 it yields PrecoUnSemIpi 100 and TotalSemIpi 300. Price and IPI
    ''' are wrapped in COALESCE but the quantity is not, so a NULL quantity makes TotalSemIpi NULL.
    ''' </summary>
    Public Function retornaSqlTotalSemIPI(ByVal colunaQtde As String, ByVal colunaPreco As String, ByVal colunaIPI As String) As String
        Try
            Dim valUnitarioSemIPI As String = "(COALESCE(" & colunaPreco & ",0) - COALESCE(" & colunaIPI & ",0))"
            ' The unit-price expression is written twice, once on its own and once inside the
            ' product. Changes to it apply to both columns.
            Return (valUnitarioSemIPI) & " as PrecoUnSemIpi, (" & (valUnitarioSemIPI) & " * " & colunaQtde & ") as TotalSemIpi"

        Catch ex As Exception
            Throw
        End Try
    End Function
#End Region

End Class
