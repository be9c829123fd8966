' Builds and runs SQL queries over sales data and hands back recordsets, key lists or balances.
' Queries cover the units a client bought, customized items of a sale or proposal, linked sales,
' the balance of earlier rights cessions, the sales a client receives boletos for, and the sales
' visible to a user. Most methods concatenate SQL text and run it through LoadSqlRecordset on a
' DAL object; ConsultaEmpreendimentosClienteParaBoleto builds its query with the DAL's join and
' where API instead. The cession balance is computed in two steps: ConsultarVendasCessaoDireito
' walks the history chain into a comma-separated list of sale numbers, and
' ConsultarSaldoCessaoDireito sums receivables for that list. MontaChaveEcomentarioExtCliente
' touches no database and only formats a comment text and its key.
Imports System.Text
Imports UAUADODB
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Repositorio

<ComClass()>
Partial Public Class GerVenda
    Implements System.IDisposable
    ''' <summary>
    ''' Backing list for the read-only Inconsistencias property.
    ''' </summary>
    Private _inconsistencias As List(Of String)

    ''' <summary>
    ''' Shared, so one dictionary is seen by every instance and every caller in the process.
    ''' </summary>
    Public Shared ConfiguracaoGerarBoletoAgrupado As Dictionary(Of String, String)

    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' Returns the list reference itself, so callers can add to or clear its contents even though
    ''' the property is read-only.
    ''' </summary>
    Public ReadOnly Property Inconsistencias As List(Of String)
        Get
            Return _inconsistencias
        End Get

    End Property

#Region " IDisposable Support "
    Private disposedValue As Boolean ' Para detectar chamadas redundantes
#End Region

    ''' <summary>
    ''' Returns one row per item of each sale where the client is linked with Tipo 0. Rows come from
    ''' both Vendas and VendasRecebidas, with the product description and, when present, the
    ''' UnidadePer row. The LEFT OUTER JOIN keeps items that have no unit row; their UnidadePer
    ''' columns come back null.
    ''' </summary>
    Public Function ConsultarUnidadesCompradasPorCliente(intCodCliente As Integer) As UAUrecordset

        Dim stb As New StringBuilder 'Instancia Objeto

        Try
            stb.Append("SELECT Empresa_ven, Obra_Ven, ")
            stb.Append("Num_Ven, Status_Ven, ")
            stb.Append("Data_Ven, Produto_Itv, ")
            stb.Append("CodPerson_Itv, Descricao_psc, UnidadePer.* ")
            stb.Append("FROM Vendas ")
            stb.Append("INNER JOIN ItensVenda ON ")
            stb.Append("Empresa_ven = Empresa_itv AND ")
            stb.Append("Obra_Ven = Obra_Itv AND ")
            stb.Append("Num_Ven = NumVend_Itv ")
            stb.Append("INNER JOIN PrdSrv ON ")
            stb.Append("Produto_Itv = NumProd_psc ")
            stb.Append("LEFT OUTER JOIN UnidadePer ON ")
            stb.Append("Empresa_itv = Empresa_unid AND ")
            stb.Append("Obra_Itv = Obra_unid AND ")
            stb.Append("CodPerson_Itv = NumPer_unid AND ")
            stb.Append("Produto_Itv = Prod_unid ")
            stb.Append("INNER JOIN VendaClientes ON ")
            stb.Append("Empresa_ven=Empresa_cven AND ")
            stb.Append("Obra_Ven=Obra_CVen AND ")
            stb.Append("Num_Ven=Num_CVen ")
            stb.Append("WHERE ")
            ' The code is an Integer, so only digits and an optional minus sign reach the SQL
            ' text.
            stb.Append("Cliente_CVen = " & intCodCliente.ToString & " AND ")
            stb.Append("Tipo_Cven = 0 ")
            ' UNION, not UNION ALL, drops rows that are identical in both halves. Both halves must
            ' yield the same column count, which holds because each ends with UnidadePer.*.
            stb.Append("UNION ")
            stb.Append("SELECT Empresa_vrec, Obra_VRec, ")
            stb.Append("Num_VRec, Status_VRec, ")
            stb.Append("Data_VRec, Produto_Itr, ")
            stb.Append("CodPerson_Itr, Descricao_psc, UnidadePer.* ")
            stb.Append("FROM VendasRecebidas ")
            stb.Append("INNER JOIN ItensRecebidas ON ")
            stb.Append("Empresa_vrec = Empresa_itr AND ")
            stb.Append("Obra_VRec = Obra_Itr AND ")
            stb.Append("Num_VRec = NumVend_Itr ")
            stb.Append("INNER JOIN PrdSrv ON ")
            stb.Append("Produto_Itr = NumProd_psc ")
            stb.Append("LEFT OUTER JOIN UnidadePer ON ")
            stb.Append("Empresa_itr = Empresa_unid AND ")
            stb.Append("Obra_Itr = Obra_unid AND ")
            stb.Append("CodPerson_Itr = NumPer_unid AND ")
            stb.Append("Produto_Itr = Prod_unid ")
            stb.Append("INNER JOIN VendaRecClientes ON ")
            stb.Append("Empresa_vrec = Empresa_vrc AND ")
            stb.Append("Obra_VRec = Obra_Vrc AND ")
            stb.Append("Num_VRec = Num_Vrc ")
            stb.Append("WHERE ")
            stb.Append("Cliente_Vrc = " & intCodCliente.ToString & " AND ")
            stb.Append("Tipo_Vrc = 0 ")

            Dim venda As New Vendas
            Dim rstVendas As New UAUrecordset
            ' The Vendas object is used only to run the text query; the returned recordset belongs
            ' to the caller.
            Return venda.LoadSqlRecordset(stb.ToString)

        Catch ex As Exception
            Throw ex
        Finally
            If Not (stb Is Nothing) Then
                stb = Nothing
            End If
        End Try
    End Function

    ''' <summary>
    ''' Returns product and customization codes of items whose CodPerson_Itv is above -1, ordered by
    ''' product. codObraNumeroVenda is a ready SQL predicate appended verbatim after AND, written
    ''' against ItensVenda columns such as Obra_Itv and NumVend_Itv.
    ''' </summary>
    Public Function ConsultarItensVendaPersonalizados(ByVal codEmpresa As Int16, ByVal codObraNumeroVenda As String) As UAUrecordset

        Dim item As New ItensVenda
        Dim rstItensVenda As New UAUrecordset

        Dim stb As New StringBuilder 'Instancia Objeto

        Try

            stb.Append("SELECT ")
            stb.Append("Produto_Itv, ")
            stb.Append("CodPerson_Itv ")
            stb.Append("FROM ")
            stb.Append(item.QuerySource & " ")
            stb.Append("WHERE ")
            stb.Append("CodPerson_Itv > -1 AND ")
            stb.Append("Empresa_itv = " & codEmpresa.ToString)
            ' With an empty or Nothing fragment only the company filter applies, so customized
            ' items of every sale in that company are returned.
            If (Not String.IsNullOrEmpty(codObraNumeroVenda)) Then
                stb.Append("AND " & codObraNumeroVenda & " ")
            End If
            stb.Append("ORDER BY ")
            stb.Append("Produto_Itv")

            Return item.LoadSqlRecordset(stb.ToString, Nothing, UAUADODB.CommandTypeEnum.adCmdText)

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Same result shape as the sale version, but read from proposal items. Prod_pit and NumPer_pit
    ''' are aliased to Produto_Itv and CodPerson_Itv so callers can read both result sets the same
    ''' way.
    ''' </summary>
    Public Function ConsultarItensPropostaPersonalizados(ByVal codEmpresa As Int16, ByVal codObraNumeroProposta As String) As UAUrecordset
        Dim item As New PropostaItens
        Dim rstItensProposta As New UAUrecordset
        Dim stb As New StringBuilder
        Dim obr_numProp As String
        Dim proposta As New PropostaVenda

        Try

            obr_numProp = codObraNumeroProposta

            ' Rewrites a fragment written for ItensVenda into proposal columns. For example,
            ' "Obra_Itv = 'A1' AND NumVend_Itv = 7" becomes "PropostaVenda.Obra_pven = 'A1' AND
            ' PropostaVenda.NumProp_pven = 7". The fragment must be non-empty here: Nothing makes
            ' Replace throw, and an empty string leaves the WHERE ending in AND.
            obr_numProp = obr_numProp.Replace("Obra_Itv", "PropostaVenda.Obra_pven")
            obr_numProp = obr_numProp.Replace("NumVend_Itv", "PropostaVenda.NumProp_pven")

            stb.Append("SELECT ")
            stb.Append("Prod_pit AS Produto_Itv, ")
            stb.Append("NumPer_pit AS CodPerson_Itv ")
            stb.Append("FROM ")
            stb.Append(item.QuerySource & " ")
            stb.Append("INNER JOIN ")
            stb.Append(proposta.QuerySource & " ")
            stb.Append("ON NumProp_pven = NumProp_pit ")
            stb.Append("WHERE ")
            stb.Append("NumPer_pit > -1 AND ")
            stb.Append("Empresa_pit = " & codEmpresa.ToString & " AND ")
            stb.Append(obr_numProp & " ")
            stb.Append("ORDER BY ")
            stb.Append("Prod_pit")

            Return item.LoadSqlRecordset(stb.ToString, Nothing, UAUADODB.CommandTypeEnum.adCmdText)

        Catch ex As Exception
            Throw
        End Try

    End Function


    ''' <summary>
    ''' Overload keyed by company, obra and sale number that returns customized items of a sale,
    ''' whether it sits in ItensVenda or in ItensRecebidas.
    ''' </summary>
    Public Function ConsultarItensVendaPersonalizados(empresa As Integer, obra As String, numVenda As Integer) As UAUrecordset
        Dim item As New ItensVenda
        Dim rstItensVenda As New UAUrecordset
        Dim strQuery As String
        Try

            strQuery = " SELECT * FROM (" & vbCrLf
            strQuery = strQuery & " SELECT Empresa_itv,Obra_itv, NumVend_itv, Produto_Itv,CodPerson_Itv FROM ItensVenda WITH(NOLOCK) " & vbCrLf
            strQuery = strQuery & " UNION " & vbCrLf
            strQuery = strQuery & " SELECT Empresa_itr,Obra_itr, NumVend_itr, Produto_Itr,CodPerson_Itr FROM ItensRecebidas WITH(NOLOCK) " & vbCrLf
            ' The derived table takes its column names from the first SELECT and is aliased
            ' ItensVenda. This lets the outer WHERE use _itv names for rows from both tables.
            strQuery = strQuery & " ) AS ItensVenda " & vbCrLf
            ' Single quotes in obra are doubled, so O'1 is sent as 'O''1'. WITH(NOLOCK) reads
            ' without shared locks and can return uncommitted rows.
            strQuery = strQuery & " WHERE Empresa_itv =  " & empresa & " AND Obra_Itv = '" & Replace(obra, "'", "''") & "' And NumVend_Itv = " & numVenda & " AND  CodPerson_Itv > -1 "
            Return item.LoadSqlRecordset(strQuery, Nothing, UAUADODB.CommandTypeEnum.adCmdText)

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns keys of the sales linked to the given sale, kept only where the user is listed in
    ''' ObrUsr for the linked company and obra. The result is an empty string when no link
    ''' qualifies.
    ''' </summary>
    Public Function ConsultarVendasVinculadas(ByVal Empresa As Int32, ByVal Obra As [String], ByVal NumVenda As Int32, ByVal Usuario As [String]) As [String]

        Dim stb As New StringBuilder
        Dim vendas As [String]
        Dim rs As UAUADODB.Recordset = New RecordsetClass()
        Dim _venda As New Vendas
        Try

            vendas = ""
            stb.Remove(0, stb.Length)
            stb.Append("SELECT EmpresaLink_vvc, ObraLink_vvc, NumVendLink_vvc ")
            stb.Append("FROM VendasVinculo ")
            stb.Append("INNER JOIN ObrUsr ")
            stb.Append("   ON VendasVinculo.EmpresaLink_vvc = ObrUsr.Emp_uo ")
            stb.Append("   AND VendasVinculo.ObraLink_vvc = ObrUsr.Obr_uo ")
            stb.Append("WHERE Empresa_vvc = " & Empresa & " ")
            stb.Append("   AND Obra_vvc = '" & Replace(Obra, "'", "''") & "' ")
            stb.Append("   AND NumVend_vvc = " & NumVenda & " ")
            stb.Append("   AND Usr_uo = '" & Replace(Usuario, "'", "''") & "' ")
            rs = _venda.LoadSqlRecordset(stb.ToString)

            While Not rs.EOF
                ' Each key is quoted as company-obra-number followed by ", ". Rows (1, OB1, 10)
                ' and (1, OB2, 5) accumulate as "'1-OB1-10', '1-OB2-5', ", a form ready for an SQL
                ' IN list.
                vendas = vendas & "'" & rs.Fields("EmpresaLink_vvc").Value & "-" & rs.Fields("ObraLink_vvc").Value & "-" & rs.Fields("NumVendLink_vvc").Value.ToString() & "', "
                rs.MoveNext()
            End While

            If vendas <> "" Then
                ' Mid is 1-based, and dropping the last two characters removes the trailing ", ".
                vendas = Mid(vendas, 1, vendas.Length - 2)
            End If

            Return vendas

        Catch ex As Exception
            Throw ex
        End Try

    End Function

    'Descontar cessões de direitos anteriores
    Public Function ConsultarSaldoCessoesDireitoAnteriores(intEmpresa As Integer, strObra As String, intNumVenda As Integer) As Double
        ' Returns the receivables balance of the sales this sale descends from through cessions.
        ' When the chain is empty the second query is skipped and 0 is returned.
        Try
            Dim strVendas As String
            Dim dblSaldoCessao As Double

            'Consulta cessões anteriores
            strVendas = Me.ConsultarVendasCessaoDireito(intEmpresa, strObra, intNumVenda)

            If strVendas <> "" Then
                'Caso haja cessões, caregar o saldo delas
                dblSaldoCessao = Me.ConsultarSaldoCessaoDireito(intEmpresa, strObra, strVendas)
            Else
                dblSaldoCessao = 0
            End If
            Return dblSaldoCessao
        Catch ex As Exception

            Throw ex
        End Try
    End Function

    'Consultar cessão de direitos
    Public Function ConsultarVendasCessaoDireito(intEmpresa As Integer, strObra As String, intNumVenda As Integer) As String
        ' Follows VendaHist backwards: each pass finds the type 2 or 8 history row whose new sale
        ' number is the current one, records its old sale number, then repeats with that old
        ' number. If sale 30 came from 20 and 20 from 10, the passes record "20, " then "10, ",
        ' then find no row, and the result is "20, 10".
        Dim stb As New System.Text.StringBuilder
        Dim blnContinua As Boolean = True

        Dim strVenda As String
        Dim intNumNovaVenda As String

        Dim _rsCessao As UAUADODB.Recordset = New RecordsetClass()
        Dim _vendas As New Vendas
        Try
            strVenda = intEmpresa
            intNumNovaVenda = intNumVenda
            strVenda = ""
            Do While blnContinua

                stb.Remove(0, stb.Length)
                stb.Append("SELECT Empresa_vhist, Obra_vhist, NumVend_vhist, NumNovaVend_vhist ")
                stb.Append("FROM VendaHist ")
                stb.Append("WHERE (Empresa_vhist = " & intEmpresa & " ) ")
                stb.Append("AND (Obra_vhist = '" & Replace(strObra, "'", "''") & "' ) ")
                ' intNumNovaVenda is declared String and holds the current sale number as text, so
                ' it is inserted into the SQL unquoted.
                stb.Append("AND (NumNovaVend_vhist = " & intNumNovaVenda & " ) ")
                stb.Append("AND TipoMnt_vhist in( 2, 8) ")

                _rsCessao = _vendas.LoadSqlRecordset(stb.ToString())
                ' An empty ADO recordset has BOF true, which ends the walk. When several rows
                ' match, only the first is read.
                If Not _rsCessao.BOF Then
                    strVenda = strVenda & _rsCessao.Fields("NumVend_vhist").Value.ToString() & ", "
                    ' A row whose old number equals the current one would feed the same query
                    ' forever, so the walk stops after recording it.
                    If intNumNovaVenda = Integer.Parse(_rsCessao.Fields("NumVend_vhist").Value.ToString()) Then
                        blnContinua = False
                    End If
                    intNumNovaVenda = Integer.Parse(_rsCessao.Fields("NumVend_vhist").Value.ToString())
                Else
                    blnContinua = False
                End If
            Loop

            If strVenda <> "" Then
                strVenda = Mid(strVenda, 1, (strVenda.Length - 2))
            End If
            Return strVenda
        Catch ex As Exception

            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Sums, over the given sales' Recebidas rows, the charged amounts (principal, corrections,
    ''' interest, fines, boleto fees and additions, each with its Conf counterpart) minus all
    ''' discount columns. strVendas must be a list of sale numbers such as "20, 10", placed inside
    ''' IN.
    ''' </summary>
    Public Function ConsultarSaldoCessaoDireito(intEmpresa As Integer, strObra As String, strVendas As String) As Double
        Dim stb As New System.Text.StringBuilder
        Dim dblSaldoCessao As Double
        Dim _vendas As New Vendas
        Dim _rsVenda As UAUADODB.Recordset = New RecordsetClass()

        Try
            stb.Remove(0, stb.Length)
            stb.Append("SELECT SUM( ")
            stb.Append("((ValorConf_Rec + Valor_Rec + VlCorrecao_Rec + VlCorrecaoAtr_Rec + VlTaxaBol_Rec ")
            stb.Append("+ VlJurosParc_Rec + VlJurosParcConf_Rec + VlMulta_Rec + VlJuros_Rec + VlAcres_Rec + VlCorrecaoConf_Rec ")
            stb.Append("+ VlCorrecaoAtrConf_Rec + VlTaxaBolConf_Rec + VlMultaConf_Rec + VlJurosConf_Rec + VlAcresConf_Rec) ")
            stb.Append("- (VlDescontoConf_Rec + VlDesconto_Rec + ValDescontoCusta_rec + ValDescontoCustaConf_rec ")
            stb.Append("+ ValDescontoImposto_rec + ValDescontoImpostoConf_rec + ValDescontoCondicional_rec + ValDescontoCondicionalConf_rec))) SaldoCessao ")
            stb.Append("FROM Recebidas ")
            stb.Append("WHERE Empresa_rec = " & intEmpresa)
            stb.Append("AND Obra_rec = '" & Replace(strObra, "'", "''") & "'")
            ' An empty strVendas would produce IN (), so callers pass this only a non-empty list.
            stb.Append("AND NumVend_rec IN (" & strVendas & ")")
            _rsVenda = _vendas.LoadSqlRecordset(stb.ToString())
            dblSaldoCessao = 0
            If Not _rsVenda.BOF Then
                ' SUM over no rows yields NULL. DBNull.ToString gives an empty string, so TryParse
                ' fails and leaves the balance at 0. A row with any null column makes its whole
                ' expression null, and SUM skips it.
                Double.TryParse(_rsVenda.Fields("SaldoCessao").Value.ToString(), dblSaldoCessao)
            End If
            Return dblSaldoCessao
        Catch ex As Exception

            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Lists, without duplicates, the sales where the client Codigo is linked with EmiteBoleto_CVen
    ''' set to 1. Each row carries the client's name, the obra description and a label such as "Obra
    ''' X - 12 - A101".
    ''' </summary>
    Public Function ConsultaEmpreendimentosClienteParaBoleto(ByVal Codigo As Int32) As UAUADODB.Recordset
        Try
            With New Vendas
                .Query.Distinct = True
                .Query.AddResultColumn("Empresa_ven")
                .Query.AddResultColumn("Obra_Ven")
                .Query.AddResultColumn("Num_Ven")
                .Query.AddResultColumn("Cliente_Ven")
                .Query.AddResultColumn("Contrato_Ven")
                .Query.AddResultColumn("Nome_pes")
                .Query.AddResultColumn("Descr_obr")
                .Query.AddResultColumn("EmiteBoleto_CVen")
                ' COALESCE turns a missing unit into '', so neither column is null and the
                ' concatenated label stays non-null for sales without a unit row.
                .Query.AddResultExpression("COALESCE(Identificador_unid, '')", "Identificador_unid")
                .Query.AddResultExpression("Obras.Descr_obr + ' - ' + CAST(Vendas.Num_Ven AS VARCHAR) + ' - ' + COALESCE(Identificador_unid, '')", "Empreendimento_ven")
                .Joins.Add("VendaClientes", DAL.JoinParameter.enumJoinType.InnerJoin)
                .Joins("VendaClientes").Empresa_ven.JoinColumn = "Empresa_cven"
                .Joins("VendaClientes").Obra_Ven.JoinColumn = "Obra_CVen"
                .Joins("VendaClientes").Num_Ven.JoinColumn = "Num_CVen"
                .Joins.Add("Pessoas", DAL.JoinParameter.enumJoinType.InnerJoin)
                ' Pessoas is joined on VendaClientes.Cliente_CVen = Cod_pes, so Nome_pes is the
                ' linked client's name, not one taken from the sale row.
                .Joins("Pessoas").AddJoinCondition(.Joins("VendaClientes"), _VendaClientes.Parameters.Cliente_CVen, DAL.WhereParameter.Operand.Equal).JoinColumn = "Cod_pes"
                .Joins.Add("Obras", DAL.JoinParameter.enumJoinType.InnerJoin)
                .Joins("Obras").Empresa_ven.JoinColumn = "Empresa_obr"
                .Joins("Obras").Obra_Ven.JoinColumn = "Cod_obr"
                .Joins.Add("ItensVenda", DAL.JoinParameter.enumJoinType.InnerJoin)
                .Joins("ItensVenda").Empresa_ven.JoinColumn = "Empresa_itv"
                .Joins("ItensVenda").Obra_Ven.JoinColumn = "Obra_Itv"
                .Joins("ItensVenda").Num_Ven.JoinColumn = "NumVend_Itv"
                ' A left join, so a sale whose item has no UnidadePer row still appears, with the
                ' unit part of the label blank.
                .Joins.Add("UnidadePer", DAL.JoinParameter.enumJoinType.LeftJoin)
                .Joins("UnidadePer").AddJoinCondition(.Joins("ItensVenda"), _ItensVenda.Parameters.Empresa_itv, DAL.WhereParameter.Operand.Equal).JoinColumn = "Empresa_unid"
                .Joins("UnidadePer").AddJoinCondition(.Joins("ItensVenda"), _ItensVenda.Parameters.Obra_Itv, DAL.WhereParameter.Operand.Equal).JoinColumn = "Obra_unid"
                .Joins("UnidadePer").AddJoinCondition(.Joins("ItensVenda"), _ItensVenda.Parameters.CodPerson_Itv, DAL.WhereParameter.Operand.Equal).JoinColumn = "NumPer_unid"
                .Joins("UnidadePer").AddJoinCondition(.Joins("ItensVenda"), _ItensVenda.Parameters.Produto_Itv, DAL.WhereParameter.Operand.Equal).JoinColumn = "Prod_unid"
                .Query.AddWhereParemeter(DAL.WhereParameter.Conj.AND_, "Cliente_CVen", System.Data.SqlDbType.Int, DAL.WhereParameter.Operand.Equal, Codigo)
                .Query.AddWhereParemeter(DAL.WhereParameter.Conj.AND_, "EmiteBoleto_CVen", SqlDbType.Bit, DAL.WhereParameter.Operand.Equal, 1)
                ' The where parameters added above are combined with AND when the query loads;
                ' DefaultView is the loaded result.
                .Query.Load("AND")
                Return .DefaultView
            End With
        Catch ex As Exception
            Throw
        End Try
    End Function

    'Standard do RecuperaVendasLancadasUsuariosDaObra
    Public Function ConsultarVendasPorUsuario(ByVal usuario As String) As UAUADODB.Recordset
        ' Lists every sale, active or received, in the obras and companies the user is linked to
        ' through ObrUsr, with obra and company descriptions. The inner UNION removes a sale
        ' number that is identical in both tables for the same company and obra.
        Dim stb As New StringBuilder
        Dim _rec As UAUADODB.Recordset
        Try
            With stb
                .Append("SELECT VD.Num_Ven, Obras.Cod_obr, Obras.Descr_obr, Empresas.Codigo_emp, Empresas.Desc_emp ")
                .Append("FROM ObrUsr ")
                .Append("INNER JOIN Obras ON  ObrUsr.Obr_uo = Obras.cod_obr AND ObrUsr.Emp_uo = Obras.Empresa_obr ")
                .Append("INNER JOIN Empresas ON  Obras.Empresa_obr = Empresas.Codigo_emp ")
                .Append("INNER JOIN ( ")
                .Append("SELECT Empresa_ven, Obra_Ven, Num_Ven ")
                .Append("FROM Vendas ")
                .Append("UNION ")
                .Append("SELECT Empresa_vrec, Obra_VRec, Num_VRec ")
                .Append("FROM VendasRecebidas ")
                .Append(") AS VD ")
                .Append("ON Obras.Empresa_obr = VD.Empresa_ven AND Obras.cod_obr = VD.Obra_Ven ")
                .Append("WHERE ObrUsr.Usr_uo = '" & Replace(usuario, "'", "''") & "' ")
            End With
            With New Vendas
                _rec = .LoadSqlRecordset(stb.ToString)
            End With
            Return _rec
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Fills the two ByRef outputs. coment is a multi-line text with the current time in the
    ''' current culture, and chaveComent is "VENDAS " plus number and obra, for example "VENDAS
    ''' 10-OB1". A non-empty email switches the wording to "enviado" and appends the recipient line.
    ''' In VB a Nothing email compares equal to "", so it is treated like an empty one.
    ''' </summary>
    Public Sub MontaChaveEcomentarioExtCliente(ByVal empresa As String, ByVal obra As String, ByVal numVenda As String, ByVal email As String, ByRef chaveComent As String, ByRef coment As String)
        Dim term As String
        If email <> "" Then
            term = "enviado"
        Else
            term = "gerado"
        End If
        coment = "Demonstrativo de pagamento " + term + " em : " + DateTime.Now.ToString + vbCrLf + "Empresa : " + empresa + vbCrLf + "Obra    : " + obra + vbCrLf + "Venda   : " + numVenda
        If email <> "" Then
            coment = coment + vbCrLf + "Enviado para : " + email
        End If
        chaveComent = "VENDAS " + numVenda + "-" + obra
    End Sub
End Class
