' Builds and runs queries over construction works (Obras), using the repository's query builder in
' some methods and raw SQL in others, as part of the GerObras class. Several lookups keep only
' works linked to a user login through ObrUsr and filter on work status, optionally narrowed by
' company. Others fetch one work by its company and code key. RetornarMesesDaObra chains
' ConsultarObraChave with GerVolta.ConsultarVolta to list months of a work's date span.
' RetornarTributacaoObraRET combines a salary income sum with a three-branch SQL union to pick a
' RET number. The Try blocks here only rethrow, so errors reach the caller unchanged.
Imports Talledex.UAU.DAL.DynamicQuery
Imports Talledex.UAU.Support
Imports Talledex.UAU.DAL.Enums
Imports Talledex.UAU.DAL.JoinParameter
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Repositorio
Imports System.Data.SqlClient
Imports System.Math
Imports UAU
Imports UAU.Helpers

Partial Public Class GerObras

    ''' <summary>
    ''' Método que retorna a consulta de todos os grupos de obra, sendo que 
    ''' foi adicionado um sub filtro por usuário.
    ''' </summary>
    ''' <param name="loginUsuario"></param>
    ''' <returns>Talledex.UAU.Repositorio.Obras</returns>
    Public Function ConsultarGrupoDeObraPorUsuarioEmpresa(ByVal loginUsuario As String, Optional ByVal codigosEmpresas As String = Nothing) As Talledex.UAU.Repositorio.Obras
        ' The repository object holds both the query definition and, after Load, the loaded rows;
        ' the Finally block disposes it on both the success and the exception path.
        Dim objeto As Talledex.UAU.Repositorio.Obras = New Talledex.UAU.Repositorio.Obras()

        Try
            '#### Creening os campos e os joins necessários
            objeto.Query.AddResultColumn(Obras.ColumnNames.Usr_uo)
            objeto.Query.AddResultColumn(Obras.ColumnNames.Obr_uo)
            objeto.Query.AddResultColumn(Obras.ColumnNames.Empresa_obr)
            objeto.Query.AddResultColumn(Obras.ColumnNames.Desc_emp)
            objeto.Query.AddResultColumn(Obras.ColumnNames.Cod_obr)
            objeto.Query.AddResultColumn(Obras.ColumnNames.Descr_obr)
            objeto.Query.AddResultColumn(Obras.ColumnNames.Dtini_obr)
            objeto.Query.AddResultColumn(Obras.ColumnNames.Dtfim_obr)
            objeto.Query.AddResultColumn(Obras.ColumnNames.CodGrupo_obr)
            objeto.Query.AddResultColumn(Obras.ColumnNames.Desc_cger)

            ' Joined on the company code so each row can carry the company description Desc_emp.
            objeto.Joins.Add(Obras.Relations.Empresas)
            objeto.Joins(Obras.Relations.Empresas).Empresa_obr.JoinColumn = Empresas.ColumnNames.Codigo_emp

            ' Left join, so works with no group, or whose CodGrupo_obr has no GruposDeObra row,
            ' still come back with Desc_cger empty.
            objeto.Joins.Add(Obras.Relations.GruposDeObra, Talledex.UAU.DAL.JoinParameter.enumJoinType.LeftJoin)
            objeto.Joins(Obras.Relations.GruposDeObra).CodGrupo_obr.JoinColumn = GruposDeObra.ColumnNames.Codigo_cger

            'Filtro por usuário
            Dim objObrUsr As ObrUsr = New ObrUsr()
            ' ObrUsr is matched on both work code and company, the same two-part key
            ' ConsultarObraChave filters on.
            objeto.Joins.Add(Obras.Relations.ObrUsr)
            objeto.Joins(Obras.Relations.ObrUsr).Cod_obr.JoinColumn = Repositorio.ObrUsr.ColumnNames.Obr_uo
            objeto.Joins(Obras.Relations.ObrUsr).Empresa_obr.JoinColumn = Repositorio.ObrUsr.ColumnNames.Emp_uo

            ' The login condition is built on a separate ObrUsr object and pushed into this query,
            ' so it filters the joined ObrUsr rows rather than an Obras column.
            objObrUsr.Where.Usr_uo.Value = loginUsuario
            objeto.Query.AddWhereParemeter(objObrUsr.Where.Usr_uo)

            'Chamar o AddConjunction para todos os casos
            objeto.Query.AddConjunction(Talledex.UAU.DAL.WhereParameter.Conj.AND)
            ' The parentheses keep the OR inside the status group; without them SQL would read
            ' login AND status OR status, and TerminoFinanceiro rows would pass for any user.
            objeto.Query.OpenParenthesis()
            objeto.Where.Status_obr.Operator = Talledex.UAU.DAL.WhereParameter.Operand.NotEqual
            objeto.Where.Status_obr.Value = EnumStatusObra.Paralizada
            ' TearOff adds a second condition on the same Status_obr column, linked to the first
            ' by OR inside the parentheses.
            With objeto.Where.TearOff.Status_obr
                .Conjuction = Talledex.UAU.DAL.WhereParameter.Conj.OR
                .Value = EnumStatusObra.TerminoFinanceiro
            End With
            objeto.Query.CloseParenthesis()

            'Filtrando da empresa
            If Not codigosEmpresas Is Nothing Then
                ' The whole codigosEmpresas string becomes the InList value; passing Nothing skips
                ' the company filter entirely.
                objeto.Where.Empresa_obr.Operator = Talledex.UAU.DAL.WhereParameter.Operand.InList
                objeto.Where.Empresa_obr.Value = codigosEmpresas
            End If

            ' Load joins the pending Where conditions with AND and runs the query.
            objeto.Query.Load("AND")
            Return objeto
        Catch ex As Exception
            Throw
        Finally
            If Not objeto Is Nothing Then
                objeto.Dispose()
                objeto = Nothing
            End If
        End Try

    End Function

    ''' <summary>
    ''' Returns the work matching company and code, along with its reservation settings taken from
    ''' ObraReserva.
    ''' </summary>
    Public Function ConsultarObraChave(ByVal Empresa_obr As Short, ByVal Cod_obr As String) As Talledex.UAU.Repositorio.Obras
        Try


            Dim objObras As Talledex.UAU.Repositorio.Obras = New Talledex.UAU.Repositorio.Obras

            ' Left join, so the work row is returned even without an ObraReserva row; the seven
            ' reservation columns added below are then null.
            objObras.Joins.Add(Obras.Relations.ObraReserva, Talledex.UAU.DAL.JoinParameter.enumJoinType.LeftJoin)
            objObras.Joins(Obras.Relations.ObraReserva).Empresa_obr.JoinColumn = ObraReserva.ColumnNames.Empresa_obrv
            objObras.Joins(Obras.Relations.ObraReserva).Cod_obr.JoinColumn = ObraReserva.ColumnNames.Obra_obrv
            objObras.Joins(Obras.Relations.ObraReserva).AddResultColumn(ObraReserva.ColumnNames.NumReservaConsec_obrv)
            objObras.Joins(Obras.Relations.ObraReserva).AddResultColumn(ObraReserva.ColumnNames.FilaDeReserva_obrv)
            objObras.Joins(Obras.Relations.ObraReserva).AddResultColumn(ObraReserva.ColumnNames.PeriodoReserva_obrv)
            objObras.Joins(Obras.Relations.ObraReserva).AddResultColumn(ObraReserva.ColumnNames.TempoNovaReserva_obrv)
            objObras.Joins(Obras.Relations.ObraReserva).AddResultColumn(ObraReserva.ColumnNames.PorcMaxDescProposta_obrv)
            objObras.Joins(Obras.Relations.ObraReserva).AddResultColumn(ObraReserva.ColumnNames.PorcEntrega_obrv)
            objObras.Joins(Obras.Relations.ObraReserva).AddResultColumn(ObraReserva.ColumnNames.PorcOportunidade_obrv)

            objObras.Where.Empresa_obr.Value = Empresa_obr
            objObras.Where.Cod_obr.Value = Cod_obr

            objObras.Query.Load("AND")

            Return objObras

        Catch ex As Exception
            Throw
        End Try
    End Function

    Public Function RetornarMesesDaObra(ByVal strObra As String, ByVal shrEmpresa As Short, Optional ByVal cTipo As EnumTipoBuscaMeses = EnumTipoBuscaMeses.Todos) As Object
        Try

            'Declaração de variaveis e objetos
            Dim strMesAno As String
            Dim intIncr As Integer
            Dim objRecVoltaObras As UAUADODB.Recordset = New UAUADODB.Recordset
            Dim objRecObras As UAUADODB.Recordset = New UAUADODB.Recordset
            Dim strMesInicial As String
            Dim strMesFinal As String
            Dim strAnoIni As String
            Dim intIncrMes As Integer

            'Busca os dados da obra
            If Not cTipo = EnumTipoBuscaMeses.Fechados Then
                ' Start and end dates come from the work row; Fechados mode skips this load
                ' because it reads only voltas.
                objRecObras = Me.ConsultarObraChave(shrEmpresa, strObra).DefaultView
            End If

            'Verifica se o tip é todos os meses ou os meses fechados
            If Not cTipo = EnumTipoBuscaMeses.Todos Then
                'Declaração de variaveis e objetos
                Dim objVolta As Talledex.UAU.Comp.GerVolta = New Talledex.UAU.Comp.GerVolta
                objRecVoltaObras = objVolta.ConsultarVolta(shrEmpresa, strObra, "").DefaultView
            End If

            'Declaração de variaveis e objetos
            Dim vMeses As Object = New Object(0) {}

            'Caso for apenas pelos meses fechador será pelo recebimento da volta dos meses
            If cTipo = EnumTipoBuscaMeses.Fechados Then
                ' vMeses starts with one empty slot, so with no voltas, or below with an empty
                ' span, the result is a one-element array holding Nothing rather than an empty
                ' array.
                If objRecVoltaObras.RecordCount > 0 Then ReDim vMeses(objRecVoltaObras.RecordCount - 1)
                For intIncr = 0 To objRecVoltaObras.RecordCount - 1
                    ' Mes_vo values are reformatted in recordset order, with no sorting and no
                    ' check against the work's dates.
                    vMeses(intIncr) = Format(objRecVoltaObras.Fields("Mes_vo").Value, "MM/yyyy")
                    objRecVoltaObras.MoveNext()
                Next
            Else

                'Carrega os meses e anos iniciais e finais que devem ser apresentados para seleção
                strMesInicial = Format(objRecObras.Fields("Dtini_obr").Value, "MM")
                strMesFinal = Format(objRecObras.Fields("Dtfim_obr").Value, "MM")
                strAnoIni = Format(objRecObras.Fields("Dtini_obr").Value, "yyyy")

                'Descobre a quantidade de meses que existe entre as duas datas
                Dim iQtdeMeses As Integer = CInt(CDbl(((CDbl(Format(objRecObras.Fields("Dtfim_obr").Value, "yyyy")) - CDbl(strAnoIni)) * 12 + CDbl(strMesFinal) - CDbl(strMesInicial) + 1)))

                'Monta o filtro de meses e ano
                Dim iIncrem As Integer = 0
                ' The month count is (endYear - startYear) * 12 + endMonth - startMonth + 1. A
                ' start in month 11 of year Y and an end in month 2 of Y+1 give 12 + 2 - 11 + 1 =
                ' 4 months: 11/Y, 12/Y, 1/Y+1 and 2/Y+1. An end before the start gives zero or
                ' less, and the loop does not run.
                For intIncrMes = 1 To iQtdeMeses

                    ' The first pass uses the start month as read; each later pass adds one, and
                    ' 13 wraps to 1 while the year goes up by one.
                    If intIncrMes > 1 Then
                        strMesInicial = CStr(CDbl(strMesInicial) + 1)
                        If CDbl(strMesInicial) = 13 Then
                            strMesInicial = CStr(1)
                            strAnoIni = CStr(CDbl(strAnoIni) + 1)
                        End If
                    End If

                    ' After the first pass the month has no leading zero, for example 1/Y; the
                    ' Format calls below turn the value back into MM/yyyy.
                    strMesAno = strMesInicial & "/" & strAnoIni

                    'Busca o mes e ano nas voltas
                    If Not cTipo = EnumTipoBuscaMeses.Todos Then

                        ' Mes_vo is searched as the first day of the month; ADO Find scans forward
                        ' from the current row and leaves the recordset at EOF when nothing
                        ' matches.
                        objRecVoltaObras.Find("Mes_vo = '01/" & strMesAno & "'")
                        'Se não achar o mes na volta mas achar na obra, adiciona ele no array 
                        If objRecVoltaObras.EOF Then
                            'Redimensiona o array apartir dos meses ja criados
                            ReDim Preserve vMeses(iIncrem)
                            'Preenche o campo novo que vai ter o mes e ano
                            vMeses(iIncrem) = Format(CDate(strMesAno), "MM/yyyy")
                            iIncrem += 1
                            ' Rewinding after each search lets the next Find scan all voltas
                            ' again; the count check avoids MoveFirst on an empty recordset.
                            If Not objRecVoltaObras.RecordCount = 0 Then objRecVoltaObras.MoveFirst()

                        Else
                            ' A month found among the voltas is left out; the recordset is still
                            ' rewound so the next month's search starts at the top.
                            objRecVoltaObras.MoveFirst()
                        End If

                    Else
                        ReDim Preserve vMeses(iIncrem)
                        vMeses(iIncrem) = Format(CDate(strMesAno), "MM/yyyy")
                        iIncrem += 1
                    End If

                Next

            End If

            'Retorno da função
            Return vMeses

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' The sale activity RetornarTributacaoObraRET looks up a RET for; 0, as the first member of
    ''' the sale's Atividade enum.
    ''' </summary>
    Public Enum enumAtividadeRET
        ''' <summary>
        ''' The only activity RetornarTributacaoObraRET handles; any other activity value makes it
        ''' return -1 before any query runs.
        ''' </summary>
        FundoDeInvestimento = 0
    End Enum

    ''' <summary>
    ''' Returns the RET number for a work's sale. It returns -1 for any activity other than
    ''' FundoDeInvestimento, for the RET_ofisc = 0 branch, or for a non-positive NumRet_ofr, and 0
    ''' when the query returns no row.
    ''' </summary>
    Public Function RetornarTributacaoObraRET(ByVal codEmpresa As Integer, ByVal codObra As String, ByVal valorVenda As Double, ByVal atividade As Integer, ByVal strTitulares As String) As Integer
        Try
            Dim retorno As Integer
            Dim objConexao1 As Talledex.UAU.Repositorio.Obras = New Talledex.UAU.Repositorio.Obras
            Dim Renda As Double
            Dim rtsAtividade As UAUADODB.Recordset
            Dim strSQLAtiv As String
            ' Single quotes are doubled so the work code stays inside the quoted literals of the
            ' SQL built below.
            Dim codObraSql As String = Replace(codObra, "'", "''")

            If atividade <> enumAtividadeRET.FundoDeInvestimento Then
                Return -1
            End If

            'Faz a busca da soma da renda
            If Not strTitulares = "" Then
                ' Renda is the summed income of the titulares' salary rows that have no
                ' NumCapRH_SalF. The titulares list is rebuilt by MontarListaCodigos into plain
                ' integers before it enters the IN clause. Renda stays 0 when strTitulares is
                ' empty or the sum is NULL.
                strSQLAtiv = "SELECT SUM(ISNULL(SalarioFunc.Renda_SalF, 0)) AS TotalRenda" &
                                " FROM SalarioFunc" &
                                " WHERE" &
                                "    SalarioFunc.NumCapRH_SalF IS NULL " &
                                String.Format("  AND SalarioFunc.CodPes_SalF IN ({0})  ", MontarListaCodigos(strTitulares))
                rtsAtividade = objConexao1.LoadSqlRecordset(strSQLAtiv)

                If Not IsDBNull(rtsAtividade.Fields("TotalRenda").Value) Then
                    Renda = MetodosGerais.Dbl(rtsAtividade.Fields("TotalRenda").Value)
                End If
            End If

            ' Three branches feed one result. A RET-flagged work with exactly one ObraFiscalRET
            ' row yields that RET. A work with several rows yields the RETs whose TabRetAliquota
            ' bracket contains Renda. A work with RET_ofisc = 0 yields -1. Str always writes a
            ' period as the decimal separator, so Renda stays a valid SQL number.
            strSQLAtiv = "SELECT NumRet_ofr, Descr_ret " &
                        "            FROM ObraFiscalRET " &
                        "            INNER JOIN ( " &
                        "                        SELECT Empresa_ofr, Obra_ofr " &
                        "                         FROM ObraFiscal " &
                        "                        INNER JOIN ObraFiscalRET " &
                        "                            ON ObraFiscal.Empresa_ofisc = ObraFiscalRET.Empresa_ofr " &
                        "                            AND ObraFiscal.Obra_ofisc = ObraFiscalRET.Obra_ofr " &
                        "                        WHERE RET_ofisc = 1 AND Empresa_ofr = " & codEmpresa _
                        & " AND Obra_ofr = '" & codObraSql & "' " &
                        "                       GROUP BY Empresa_ofr, Obra_ofr " &
                        "                        HAVING COUNT(NumRet_ofr) = 1 " &
                        "                ) AS Obras " &
                        "                ON Obras.Empresa_ofr = ObraFiscalRET.Empresa_ofr " &
                        "                 AND Obras.Obra_ofr = ObraFiscalRET.Obra_ofr " &
                        "            INNER JOIN TabRet ON Num_ret = NumRet_ofr" & vbNewLine &
                        "UNION " &
                        " SELECT NumRet_ofr, Descr_ret " &
                        "    FROM ObraFiscalRET " &
                        "    INNER  JOIN ( " &
                        "                SELECT Empresa_ofr, Obra_ofr " &
                        "                     FROM ObraFiscal " &
                        "                INNER JOIN ObraFiscalRET " &
                        "                    ON ObraFiscal.Empresa_ofisc = ObraFiscalRET.Empresa_ofr " &
                        "                    AND ObraFiscal.Obra_ofisc = ObraFiscalRET.Obra_ofr " &
                        "                INNER JOIN TabRet " &
                        "              ON Num_ret = ObraFiscalRET.NumRet_ofr " &
                        "                INNER JOIN TabRetAliquota " &
                        "              ON NumRet_reta = TabRet.Num_ret" &
                        "                WHERE RET_ofisc = 1 AND Empresa_ofr = " & codEmpresa _
                        & " AND Obra_ofr = '" & codObraSql & "' " &
                        "               GROUP BY Empresa_ofr, Obra_ofr " &
                        "                HAVING COUNT(NumRet_ofr) > 1 " &
                        "        ) AS Obras " &
                        "                    ON Obras.Empresa_ofr = ObraFiscalRET.Empresa_ofr " &
                        "         AND Obras.Obra_ofr = ObraFiscalRET.Obra_ofr " &
                        "        INNER JOIN dbo.TabRet " &
                        "                   ON Num_ret = ObraFiscalRET.NumRet_ofr " &
                        "        INNER JOIN dbo.TabRetAliquota " &
                        "                   ON NumRet_reta = TabRet.Num_ret" &
                        "                  AND " & Str(Renda) & "  BETWEEN ValorInferior_reta AND ValorLimite_reta " & vbNewLine &
                        "UNION " &
                        " SELECT -1 AS numRet,'' AS Descr_ret FROM ObraFiscal WHERE Empresa_ofisc = " & codEmpresa _
                        & "   AND Obra_ofisc = '" & codObraSql & "' " _
                        & "  AND RET_ofisc = 0"

            rtsAtividade = objConexao1.LoadSqlRecordset(strSQLAtiv)
            ' No branch produced a row, so 0 is returned.
            If rtsAtividade.EOF Then
                Return 0
            End If

            ' Only the first row is read; when several brackets contain Renda, the query sets no
            ' order, so which RET comes first is not fixed.
            If CDbl(rtsAtividade.Fields("NumRet_ofr").Value) > 0 Then
                retorno = CInt(CDbl(rtsAtividade.Fields("NumRet_ofr").Value))
            Else
                'Pode acontecer de ter mais de uma ret cadastrada e em nenhuma delas a renda corresponder à faixa, 
                'cai no primeiro select e retorna NULL
                retorno = -1
            End If

            Return retorno

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Splits the list on commas and trims spaces and single quotes from each item. Each item is
    ''' parsed as a Long with invariant culture and the numbers are rejoined, so " '12', 7" becomes
    ''' "12,7". A non-numeric or empty item makes Long.Parse throw, so nothing but integers reaches
    ''' the result.
    ''' </summary>
    Private Shared Function MontarListaCodigos(ByVal lista As String) As String
        Dim codigos As New System.Collections.Generic.List(Of String)
        For Each item As String In lista.Split(","c)
            ' Trims in order: the outer spaces, then the quotes, then any spaces that were inside
            ' the quotes.
            Dim codigo As Long = Long.Parse(item.Trim().Trim("'"c).Trim(), System.Globalization.NumberStyles.Integer, System.Globalization.CultureInfo.InvariantCulture)
            codigos.Add(codigo.ToString(System.Globalization.CultureInfo.InvariantCulture))
        Next
        Return String.Join(",", codigos)
    End Function

    ''' <summary>
    ''' Returns the work's fiscal work code Fisc_obr. It returns an empty string when the work is
    ''' not found, or when the work is an incorporação whose fiscal work is the work itself.
    ''' </summary>
    Public Function BuscarObraFiscal(ByVal shrEmp As Short, ByVal strObra As String) As String
        Try
            Dim obj As Talledex.UAU.Repositorio.Obras = New Talledex.UAU.Repositorio.Obras
            obj.Where.Empresa_obr.Value = shrEmp
            obj.Where.Cod_obr.Value = strObra
            obj.Query.AddResultColumn(Obras.ColumnNames.TipoObra_obr)
            obj.Query.AddResultColumn(Obras.ColumnNames.Fisc_obr)
            obj.Query.Load("AND")

            ' Company and code together are the key, so the checks below read the loaded row's
            ' TipoObra_obr and Fisc_obr.
            If obj.RowCount > 0 Then
                If obj.TipoObra_obr = TipoObra.Incorporacao Then
                    If obj.Fisc_obr = strObra Then
                        'Se for incorporação pode ser a proprio obra fiscal, depois de alguns meses seguidos
                        Return ""
                    Else
                        'Se for incorporação com lançamento fiscal é obrigado informar a obra fiscal
                        Return obj.Fisc_obr
                    End If

                Else
                    Return obj.Fisc_obr
                End If

            End If

            'Consiste se o objeto não existir.
            Return ""
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' True only when the work exists and its MesReplanejar_obr compares equal to Nothing; a
    ''' missing work, or one with the month set, gives False.
    ''' </summary>
    Public Function GravouReplanejamento(ByVal Empresa_obr As Integer, ByVal Cod_obr As String) As Boolean
        Try
            Dim objObra As Repositorio.Obras = New Repositorio.Obras
            objObra.Where.Empresa_obr.Value = Empresa_obr
            objObra.Where.Cod_obr.Value = Cod_obr
            'E load
            objObra.Query.Load("AND")

            'Se tiver 0 objetos
            If objObra.RowCount = 0 Then
                'Retorna false
                Return False
            End If

            'Se tiver um objeto
            'E o mesReplanejar_obr for nulo
            If objObra.MesReplanejar_obr = Nothing Then
                'Retorna true
                Return True
            End If

            'Retorna Falso
            Return False

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Same query as ConsultarGrupoDeObraPorUsuarioEmpresa, except the company filter takes one
    ''' integer code instead of a list string.
    ''' </summary>
    Public Function ConsultarEmpresaObraGrupoDeObraPorUsuario(ByVal loginUsuario As String, Optional ByVal codigoEmpresa As Integer = 0) As Talledex.UAU.Repositorio.Obras
        Dim objeto As Talledex.UAU.Repositorio.Obras = New Talledex.UAU.Repositorio.Obras()

        Try
            '#### Creening os campos e os joins necessários
            objeto.Query.AddResultColumn(Obras.ColumnNames.Usr_uo)
            objeto.Query.AddResultColumn(Obras.ColumnNames.Obr_uo)
            objeto.Query.AddResultColumn(Obras.ColumnNames.Empresa_obr)
            objeto.Query.AddResultColumn(Obras.ColumnNames.Desc_emp)
            objeto.Query.AddResultColumn(Obras.ColumnNames.Cod_obr)
            objeto.Query.AddResultColumn(Obras.ColumnNames.Descr_obr)
            objeto.Query.AddResultColumn(Obras.ColumnNames.Dtini_obr)
            objeto.Query.AddResultColumn(Obras.ColumnNames.Dtfim_obr)
            objeto.Query.AddResultColumn(Obras.ColumnNames.CodGrupo_obr)
            objeto.Query.AddResultColumn(Obras.ColumnNames.Desc_cger)

            objeto.Joins.Add(Obras.Relations.Empresas)
            objeto.Joins(Obras.Relations.Empresas).Empresa_obr.JoinColumn = Empresas.ColumnNames.Codigo_emp

            objeto.Joins.Add(Obras.Relations.GruposDeObra, Talledex.UAU.DAL.JoinParameter.enumJoinType.LeftJoin)
            objeto.Joins(Obras.Relations.GruposDeObra).CodGrupo_obr.JoinColumn = GruposDeObra.ColumnNames.Codigo_cger

            'Filtro por usuário
            Dim objObrUsr As ObrUsr = New ObrUsr()
            objeto.Joins.Add(Obras.Relations.ObrUsr)
            objeto.Joins(Obras.Relations.ObrUsr).Cod_obr.JoinColumn = Repositorio.ObrUsr.ColumnNames.Obr_uo
            objeto.Joins(Obras.Relations.ObrUsr).Empresa_obr.JoinColumn = Repositorio.ObrUsr.ColumnNames.Emp_uo

            objObrUsr.Where.Usr_uo.Value = loginUsuario
            objeto.Query.AddWhereParemeter(objObrUsr.Where.Usr_uo)

            'Chamar o AddConjunction para todos os casos
            objeto.Query.AddConjunction(Talledex.UAU.DAL.WhereParameter.Conj.AND)
            ' The same parenthesized status group as in ConsultarGrupoDeObraPorUsuarioEmpresa,
            ' kept together so its OR does not reach the login and company conditions.
            objeto.Query.OpenParenthesis()
            objeto.Where.Status_obr.Operator = Talledex.UAU.DAL.WhereParameter.Operand.NotEqual
            objeto.Where.Status_obr.Value = EnumStatusObra.Paralizada
            With objeto.Where.TearOff.Status_obr
                .Conjuction = Talledex.UAU.DAL.WhereParameter.Conj.OR
                .Value = EnumStatusObra.TerminoFinanceiro
            End With
            objeto.Query.CloseParenthesis()

            'Filtrando da empresa
            If codigoEmpresa > 0 Then
                ' A code of zero or below leaves companies unfiltered; otherwise an equality on
                ' Empresas.Codigo_emp is added, which reaches the works through the Empresas join
                ' on Empresa_obr.
                Dim objEmpresa As Repositorio.Empresas = New Repositorio.Empresas
                objEmpresa.Where.Codigo_emp.Value = codigoEmpresa
                objeto.Query.AddWhereParemeter(objEmpresa.Where.Codigo_emp)
            End If

            objeto.Query.Load("AND")
            Return objeto
        Catch ex As Exception
            Throw
        Finally
            If Not objeto Is Nothing Then
                objeto.Dispose()
                objeto = Nothing
            End If
        End Try
    End Function

    ''' <summary>
    ''' Consulta se a obra possui permissão para o usuário. 
    ''' </summary>
    ''' <param name="strLogin"></param>
    ''' <returns>Repositorio.Obras</returns>
    Public Function ConsultarObrasEmpresasPorUsuario(ByVal strLogin As String, Optional ByVal Empresa As Integer = 0) As Talledex.UAU.Repositorio.Obras
        ' The variable is reassigned to the object MontarObjetoObrasEmpresasPorUsuarioEmpresa
        ' returns; the Finally block disposes whatever object the variable holds at that point.
        Dim objObras As Talledex.UAU.Repositorio.Obras = New Talledex.UAU.Repositorio.Obras()

        Try

            ' The user and company filtering is defined by
            ' MontarObjetoObrasEmpresasPorUsuarioEmpresa with the login and company code, which
            ' defaults to 0; this method only runs Load on it.
            objObras = MontarObjetoObrasEmpresasPorUsuarioEmpresa(strLogin, Empresa)

            objObras.Query.Load("AND")
            Return objObras

        Catch ex As Exception
            Throw
        Finally
            If Not objObras Is Nothing Then
                objObras.Dispose()
                objObras = Nothing
            End If
        End Try
    End Function

    ''' <summary>
    ''' Consulta se a obra possui permissão para o usuário. 
    ''' </summary>
    ''' <param name="strLogin"></param>
    ''' <returns>Repositorio.Obras</returns>
    Public Function ConsultarObrasEmpresasContratosPorUsuario(ByVal strLogin As String, Optional ByVal Empresa As Integer = 0) As Talledex.UAU.Repositorio.Obras
        ' Same pattern as ConsultarObrasEmpresasPorUsuario, with the query built by
        ' MontarObjetoObrasEmpresasContratoPorUsuarioEmpresa; the Finally block disposes the
        ' object the variable holds at that point.
        Dim objObras As Talledex.UAU.Repositorio.Obras = New Talledex.UAU.Repositorio.Obras()

        Try

            objObras = MontarObjetoObrasEmpresasContratoPorUsuarioEmpresa(strLogin, Empresa)

            ' Load combines the built conditions with AND and runs the query before the object is
            ' returned.
            objObras.Query.Load("AND")

            Return objObras

        Catch ex As Exception
            Throw
        Finally
            If Not objObras Is Nothing Then
                objObras.Dispose()
                objObras = Nothing
            End If
        End Try
    End Function


End Class
