' Serves a client's view of their sales over Web API: it lists the works and units a person holds,
' returns sale items and payment statement data, records an automatic attendance with an optional
' evaluation email, and renders the client statement as a base64 PDF. The statement paths share
' one pipeline. RetornaConfigExtrato turns stored configuration records into a table of numeric
' field codes, the endpoint reads those codes as display flags, and it passes them by position
' into the private ConsultarDadosDemonstrativoPagtoCliente. That helper assembles the Parcelas,
' Titular, Cabecalho and ItensRecebidas tables from sale calculations and SQL. Queries use ?
' placeholders, and each parameter is added right after the text holding its marker, so list order
' follows placeholder order. Most endpoints turn exceptions into server-error results through
' ResponseHandler.
Imports System.Data.OleDb
Imports System.IO
Imports System.Net
Imports System.Text
Imports System.Web.Http
Imports GrapeCity.ActiveReports.Export.Pdf.Section
Imports Swashbuckle.Swagger.Annotations
Imports Talledex.UAU.Comp
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.Reports.Services.Contracts
Imports Talledex.UAU.Reports.Services.Types
Imports Talledex.UAU.WUI.avaliacaoAtendimento
Imports UAU.VendasProxy
Imports UAUApi.AcompContratos
Imports UAUApi.Models.ExtratoDoCliente
Imports UAUApi.Venda

Namespace ExtratoDoCliente
    ''' <summary>
    ''' Web API controller whose routes all sit under the versioned ExtratoDoCliente prefix. It
    ''' declares no fields, so every request creates its own GerVenda, VendaController and
    ''' configuration managers locally, and no state is kept between calls except the shared
    ''' UAUADODBUtil connection opened by the PDF endpoints.
    ''' </summary>
    <RoutePrefix("api/v{version:apiVersion}/ExtratoDoCliente")>
    Public Class ExtratoDoClienteController
        Inherits ApiController

        ''' <summary>
        ''' Returns one row per sale of the person in request.cod_pes. The query yields one row per
        ''' sale item, so rows of the same sale are collapsed into a single row whose Descricao_psc
        ''' and Identificador hold the joined item texts. For example, sale 10 with items (5, Apto,
        ''' 101) and (7, Garagem, G1) accumulates "5-Apto / 7-Garagem / " and "5-101 / 7-G1 / "
        ''' before trimming, and appears once. The result goes out as JSON through
        ''' RetornaDataSetJson.
        ''' </summary>
        <Route("RetornaEmpreendimentosCli")>
        Public Function RetornaEmpreendimentosCli(ByVal request As RetornaEmpreendimentosCliRequest) As IHttpActionResult
            Try
                Dim emprendRec As DataTable
                Dim vendasRecebidas As StringBuilder = New StringBuilder()
                Dim identificadores As StringBuilder = New StringBuilder()

                emprendRec = ConsultarEmpreendimentosCliente(request.cod_pes, request.usuario, request.tipo_usuario)
                Dim dtEmpreendCli As New DataTable("dtEmpreendCli")
                ' Copy followed by Rows.Clear keeps the query's column names and types but starts
                ' with no rows, so the rebuilt rows fit the same schema the query produced.
                dtEmpreendCli = emprendRec.Copy()
                dtEmpreendCli.Rows.Clear()
                ' The loop counter is changed inside the body (see below); VB For loops honour
                ' that change, which lets one pass consume a whole group of rows belonging to one
                ' sale.
                For i As Integer = 0 To emprendRec.Rows.Count - 1
                    Dim row As DataRow
                    Dim selectString As String
                    Dim intQteItens As Integer
                    ' Both builders are reused across groups, so they are emptied here; otherwise
                    ' texts of the previous sale would leak into the next row.
                    vendasRecebidas.Remove(0, vendasRecebidas.Length)
                    identificadores.Remove(0, identificadores.Length)
                    intQteItens = 0
                    row = dtEmpreendCli.NewRow()
                    row("Empresa_vrec") = emprendRec.Rows(i)("Empresa_vrec")
                    row("Desc_emp") = emprendRec.Rows(i)("Desc_emp")
                    row("Obra_vrec") = emprendRec.Rows(i)("Obra_vrec")
                    row("Descr_obr") = emprendRec.Rows(i)("Descr_obr")
                    row("Num_vrec") = emprendRec.Rows(i)("Num_vrec")
                    ' DataTable.Select filter on the sale key: company and number compared as
                    ' numbers, obra quoted as text, e.g. "Empresa_vrec = 1 and Obra_vrec = 'OB01'
                    ' and Num_vrec = 10".
                    selectString = "Empresa_vrec = " & row("Empresa_vrec").ToString() & " and Obra_vrec = '" & row("Obra_vrec").ToString() & "' and Num_vrec = " & row("Num_vrec").ToString()

                    ' Select returns every row of this sale, including the current one, so
                    ' intQteItens counts all items of the sale, not only those after position i.
                    For Each row1 As DataRow In emprendRec.Select(selectString)
                        ' A product is appended only when its "Produto-Descricao" text is not
                        ' already contained in the accumulated string, so the same product listed
                        ' on several items shows once.
                        If Not vendasRecebidas.ToString().Contains(row1("Produto_itr").ToString() & "-" & row1("Descricao_psc").ToString()) Then
                            vendasRecebidas.Append(row1("Produto_itr").ToString() & "-" & row1("Descricao_psc").ToString() & " / ")
                        End If
                        ' Identifiers are appended for every item without the duplicate check, so
                        ' each unit of the sale is listed even when the product repeats.
                        identificadores.Append(row1("Produto_itr").ToString() & "-" & row1("Identificador") & " / ")
                        intQteItens = intQteItens + 1
                    Next

                    ' Both builders pass through RemoverUltimosCaracteres with "/ " and "/"c
                    ' before storing, which handles the separator left after the last appended
                    ' entry.
                    vendasRecebidas = Utilitarios.RemoverUltimosCaracteres(vendasRecebidas, "/ ", "/"c)
                    identificadores = Utilitarios.RemoverUltimosCaracteres(identificadores, "/ ", "/"c)

                    row("Descricao_psc") = vendasRecebidas.ToString()
                    row("Identificador") = identificadores.ToString()
                    dtEmpreendCli.Rows.Add(row)

                    ' Advancing i by intQteItens - 1, plus the loop's own step of 1, jumps past
                    ' the remaining rows of this sale. With 3 items at i = 4, i becomes 6 and the
                    ' next pass starts at 7. This relies on rows of one sale being adjacent in
                    ' emprendRec, which the query's ORDER BY Num_vrec provides per sale number.
                    If intQteItens > 1 Then
                        i = i + (intQteItens - 1)
                    End If
                Next

                Dim ds As New DataSet()

                ds.Tables.Add(dtEmpreendCli)
                Return Utilitarios.RetornaDataSetJson(ds)
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex, "")
            End Try
        End Function

        Private Function ConsultarEmpreendimentosCliente(ByVal intCodPes As Integer, ByVal usuario As String, ByVal tipoUsuario As Integer) As DataTable
            Try
                Dim sSQL As New StringBuilder()
                Dim oleDbParametros As New List(Of SqlClient.SqlParameter)

                sSQL.Append("SELECT		Empresa_vrec, Desc_emp, Obra_vrec, Descr_obr, Num_vrec, ")
                sSQL.Append("             Produto_itr, Descricao_psc, ")
                ' CodPerson_itr of -1 yields the literal 'Não Personalizado'; any other value
                ' looks up the unit identifier in UnidadePer by company, work, product and
                ' customization number.
                sSQL.Append("				Identificador = CASE CAST(CodPerson_itr AS varchar) ")
                sSQL.Append("								WHEN '-1' THEN ")
                sSQL.Append("									'Não Personalizado' ")
                sSQL.Append("								ELSE ")
                sSQL.Append("									( SELECT Identificador_unid ")
                sSQL.Append("									  FROM UnidadePer ")
                sSQL.Append("									  WHERE Empresa_unid = Empresa_itr	AND ")
                sSQL.Append("											Obra_unid = Obra_itr		AND ")
                sSQL.Append("											Prod_unid = Produto_itr		AND ")
                sSQL.Append("											NumPer_unid = CodPerson_itr    ) ")
                sSQL.Append("								END ")
                sSQL.Append("FROM			Obras ")
                sSQL.Append("INNER JOIN	VendasRecebidas ON  ")
                sSQL.Append("				Empresa_obr =  Empresa_vrec		AND ")
                sSQL.Append("				Cod_obr     =  Obra_vrec ")
                ' Only when tipoUsuario is 0 is the ObrUsr join added, so sales on works not
                ' linked to the user are dropped; other user types see every sale of the client.
                If tipoUsuario = 0 Then
                    sSQL.Append("INNER JOIN	ObrUsr ON  ")
                    sSQL.Append("				emp_uo =  Empresa_vrec		AND ")
                    sSQL.Append("				obr_uo     =  Obra_vrec  AND ")
                    sSQL.Append("				usr_uo     =  ? ")
                    oleDbParametros.Add(New SqlClient.SqlParameter("@USUARIO", If(usuario, "")))
                End If
                sSQL.Append("INNER JOIN   Empresas ON  ")
                sSQL.Append("				Empresa_obr =  Codigo_emp ")
                sSQL.Append("INNER JOIN VendaRecClientes ")
                sSQL.Append("			ON	VendaRecClientes.Empresa_vrc = VendasRecebidas.Empresa_vrec ")
                sSQL.Append("			AND VendaRecClientes.Num_Vrc = VendasRecebidas.Num_VRec ")
                sSQL.Append("			AND VendaRecClientes.Obra_Vrc = VendasRecebidas.Obra_VRec ")
                ' Items and products are LEFT JOINs so a sale without items still returns a row,
                ' with Produto_itr, Descricao_psc and Identificador empty.
                sSQL.Append("LEFT JOIN	ItensRecebidas ON ")
                sSQL.Append("				Empresa_itr = Empresa_vrec	  AND ")
                sSQL.Append("				Obra_itr	= Obra_vrec		  AND ")
                sSQL.Append("				NumVend_itr = Num_vrec ")
                sSQL.Append("LEFT JOIN	PrdSrv ON ")
                sSQL.Append("				Produto_itr = NumProd_psc ")
                ' Only client links of type 0 select the sale; the same filter with Tipo_Cven = 0
                ' is applied in the second half.
                sSQL.Append("WHERE		(VendaRecClientes.Cliente_Vrc = ? AND VendaRecClientes.Tipo_Vrc = 0 ) ")
                oleDbParametros.Add(New SqlClient.SqlParameter("@INTCODPES", intCodPes))

                ' UNION (not UNION ALL) drops rows that are identical across or within the two
                ' halves; result column names come from the first SELECT, so callers read
                ' Empresa_vrec, Obra_vrec and Num_vrec for both sources.
                sSQL.Append("UNION ")

                sSQL.Append("SELECT		Empresa_ven, Desc_emp, Obra_ven, Descr_obr, Num_ven, ")
                sSQL.Append("             Produto_itv, Descricao_psc, ")
                sSQL.Append("				Identificador = CASE CAST(CodPerson_itv AS varchar) ")
                sSQL.Append("								WHEN '-1' THEN ")
                sSQL.Append("									'Não Personalizado' ")
                sSQL.Append("								ELSE ")
                sSQL.Append("									( SELECT Identificador_unid ")
                sSQL.Append("									  FROM UnidadePer ")
                sSQL.Append("									  WHERE Empresa_unid = Empresa_itv	AND ")
                sSQL.Append("											Obra_unid = Obra_itv		AND ")
                sSQL.Append("											Prod_unid = Produto_itv		AND ")
                sSQL.Append("											NumPer_unid = CodPerson_itv    ) ")
                sSQL.Append("								END ")
                sSQL.Append("FROM			Obras ")
                sSQL.Append("INNER JOIN	Vendas ON  ")
                sSQL.Append("				Empresa_obr =  Empresa_ven	AND ")
                sSQL.Append("				Cod_obr     =  Obra_ven ")
                If tipoUsuario = 0 Then
                    sSQL.Append("INNER JOIN	ObrUsr ON  ")
                    sSQL.Append("				emp_uo =  Empresa_ven		AND ")
                    sSQL.Append("				obr_uo     =  Obra_ven  AND ")
                    sSQL.Append("				usr_uo     =  ? ")
                    oleDbParametros.Add(New SqlClient.SqlParameter("@USUARIO", If(usuario, "")))
                End If
                sSQL.Append("INNER JOIN   Empresas ON  ")
                sSQL.Append("				Empresa_obr =  Codigo_emp ")
                sSQL.Append("INNER JOIN VendaClientes ")
                sSQL.Append("            ON VendaClientes.Empresa_cven = Vendas.Empresa_ven ")
                sSQL.Append("            AND VendaClientes.Obra_CVen = Vendas.Obra_Ven ")
                sSQL.Append("            AND VendaClientes.Num_CVen = Vendas.Num_Ven ")
                sSQL.Append("LEFT JOIN	ItensVenda ON ")
                sSQL.Append("				Empresa_itv = Empresa_ven	  AND ")
                sSQL.Append("				Obra_itv	= Obra_ven		  AND ")
                sSQL.Append("				NumVend_itv = Num_ven ")
                sSQL.Append("LEFT JOIN	PrdSrv ON ")
                sSQL.Append("				Produto_itv = NumProd_psc ")
                sSQL.Append("WHERE		(VendaClientes.Cliente_CVen = ? AND VendaClientes.Tipo_Cven = 0) ")
                ' ORDER BY applies to the whole union and sorts by sale number only; rows of the
                ' same number from different companies or works can therefore be mixed.
                sSQL.Append("ORDER BY		Num_vrec ")
                oleDbParametros.Add(New SqlClient.SqlParameter("@INTCODPES", intCodPes))

                ConsultarEmpreendimentosCliente = MetodosGerais.RetornaDataSet(sSQL.ToString(), oleDbParametros.ToArray(), CommandType.Text).Tables(0)
            Catch ex As Exception
                Throw ex
            End Try
        End Function

        ''' <summary>
        ''' Exposes the private item query for one sale, identified by company, work and sale
        ''' number, as JSON.
        ''' </summary>
        <Route("ConsultarItensVenda")>
        Public Function ConsultarItensVenda(ByVal request As ConsultarItensVendaRequest) As IHttpActionResult
            Try
                Return Utilitarios.RetornaDataTableJson(ConsultarItensVenda(request.empresa, request.obra, request.num_venda))
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex, "")
            End Try
        End Function

        ''' <summary>
        ''' Assembles the statement DataSet from four sources in a fixed order: sorted parcels as
        ''' "Parcelas", holders as "Titular", header as "Cabecalho" and items as "ItensRecebidas".
        ''' Callers rely on both the names and the order; the public endpoint reads Tables(0) as the
        ''' parcels. tiposParc and the flag parameters are forwarded to the parcel calculation;
        ''' nomeFantasia goes only to the header.
        ''' </summary>
        Private Function ConsultarDadosDemonstrativoPagtoCliente(ByVal empresa As Integer, ByVal obra As String, ByVal numVenda As Integer, ByVal tiposParc As String, ByVal tipoOrdenacao As Byte, ByVal MostrarAPagas As Boolean,
                                                       ByVal princJuros As Boolean, ByVal descontoPorAdiantamento As Boolean, ByVal valorAntecipado As Boolean, ByVal nomeFantasia As Boolean,
                                                       ByVal ocultaPrefCustas As Boolean, ByVal dataCalculo As Date, ByVal exibirDataDeposito As Boolean, ByVal ocultarPago As Boolean, Optional ByVal desconsiderarParcelasVendaCarteira As Boolean = False) As DataSet
            Dim Ds_Dados As DataSet = New DataSet()
            Dim gerenVenda As Talledex.UAU.Vendas.Gerenciadores.GerVenda = New Talledex.UAU.Vendas.Gerenciadores.GerVenda()

            Try
                Dim ParcelasCliente As DataTable
                Dim CabecalhoCliente As DataTable
                Dim Titulares As DataTable
                Dim ItensRecebidas As DataTable

                ' The calculation may throw from ConsultarParcelasRelDemonstrativo; any exception
                ' here propagates out of this method through the Catch, after the Finally runs.
                ParcelasCliente = ConsultarParcelasRelDemonstrativo(empresa, obra, numVenda, tiposParc, MostrarAPagas, princJuros, descontoPorAdiantamento, valorAntecipado, ocultaPrefCustas, dataCalculo, exibirDataDeposito, ocultarPago, desconsiderarParcelasVendaCarteira)
                ParcelasCliente.TableName = "Parcelas"
                ' tipoOrdenacao 0 sorts by receipt date, any other value by due date; the
                ' endpoints reject values other than 0 and 1 before calling.
                If tipoOrdenacao = 0 Then
                    ParcelasCliente.DefaultView.Sort = "DataRecebimento ASC"
                Else
                    ParcelasCliente.DefaultView.Sort = "DataVencimento ASC"
                End If
                ' ToTable materialises the sorted view into a new table whose rows are physically
                ' in sort order, so consumers that read DefaultView or iterate rows later see the
                ' sorted sequence without re-sorting.
                ParcelasCliente = ParcelasCliente.DefaultView.ToTable()
                ' Copy gives the DataSet its own table; a DataTable can belong to only one
                ' DataSet, and several sources here return tables that come out of another
                ' DataSet.
                Ds_Dados.Tables.Add(ParcelasCliente.Copy)

                ' Holders are loaded by a single key string built as empresa-obra/numVenda, for
                ' example company 1, work OB01 and sale 25 give "1-OB01/25".
                Titulares = MetodosGerais.RetornaDataTable(gerenVenda.CarregarClientesComNomeDasVendas(empresa & "-" & obra & "/" & numVenda))
                Titulares.TableName = "Titular"
                Ds_Dados.Tables.Add(Titulares.Copy)

                ' nomeFantasia only changes how the header is produced by the sale calculation; it
                ' does not affect the parcels.
                CabecalhoCliente = ConsultarCabecalhoRelDemonstrativo(empresa, obra, numVenda, nomeFantasia)
                CabecalhoCliente.TableName = "Cabecalho"
                Ds_Dados.Tables.Add(CabecalhoCliente.Copy)

                ' Reuses the same item query as the ConsultarItensVenda endpoint; its table
                ' belongs to the DataSet returned by RetornaDataSet, hence the Copy below.
                ItensRecebidas = ConsultarItensVenda(empresa, obra, numVenda)
                ItensRecebidas.TableName = "ItensRecebidas"
                Ds_Dados.Tables.Add(ItensRecebidas.Copy)

                Return Ds_Dados
            Catch ex As Exception
                Throw
            Finally
                If Not Ds_Dados Is Nothing Then
                    Ds_Dados.Dispose()
                    Ds_Dados = Nothing
                End If
            End Try
        End Function

        ''' <summary>
        ''' Asks the sale calculation for a two-dimensional string array of header data and maps it
        ''' into a typed "Cabecalho" table; a Nothing array gives an empty table.
        ''' </summary>
        Private Function ConsultarCabecalhoRelDemonstrativo(empresa As Integer, obra As String, numVenda As Integer, nomeFantasia As Boolean) As DataTable
            Dim cabecalho As String(,)

            Dim controllerVenda As VendaController = New VendaController()

            ' A fresh VendaController supplies the calculation instance; nothing from it is kept
            ' after this call.
            cabecalho = controllerVenda.CriarInstanciaCalculoVendas().ConsultarCabecalhoRelDemonstrativo(empresa, obra, numVenda, nomeFantasia)

            Dim TabelaCabecalho As DataTable = CriaTabelaCabecalho()
            Return PreencheTabelaCabecalho(TabelaCabecalho, cabecalho)
        End Function

        ''' <summary>
        ''' Runs the parcel calculation for one sale and maps its string matrix into the typed
        ''' "Parcelas" table. Calculation failures are reported through the calculation's
        ''' Ambiente.ModuloUAU state rather than thrown, so that state is checked before the array
        ''' is used.
        ''' </summary>
        Private Function ConsultarParcelasRelDemonstrativo(ByVal empresa As Integer, ByVal obra As String, ByVal numVenda As Integer, ByVal tiposParc As String, ByVal mostrarAPagar As Boolean, ByVal princJuros As Boolean,
                                                           ByVal descontoPorAdiantamento As Boolean, ByVal valorAntecipado As Boolean, ByVal ocultaPrefCustas As Boolean, ByVal dataCalculo As Date, ByVal exibirDataDeposito As Boolean, ByVal ocultarPago As Boolean, Optional ByVal desconsiderarParcelasVendaCarteira As Boolean = False) As DataTable

            Dim controllerVenda As VendaController = New VendaController()

            Dim calcVendas As CalculoVendas = Nothing

            calcVendas = controllerVenda.CriarInstanciaCalculoVendas()

            ' dataCalculo is passed as text through CStr, so the date string follows the current
            ' culture's format.
            Dim VetorParcelas As String(,) = calcVendas.ConsultarParcelasRelDemonstrativo(empresa, obra, numVenda, tiposParc, mostrarAPagar, princJuros, descontoPorAdiantamento, valorAntecipado, ocultaPrefCustas, CStr(dataCalculo), exibirDataDeposito, ocultarPago, desconsiderarParcelasVendaCarteira)

            ' Each level is checked for Nothing before the next is read; only when OcorreuErros is
            ' set is the Erros object thrown, which stops the statement and reaches the endpoint's
            ' Catch.
            If calcVendas.Ambiente IsNot Nothing AndAlso calcVendas.Ambiente.ModuloUAU IsNot Nothing Then
                If calcVendas.Ambiente.ModuloUAU.Erros IsNot Nothing Then
                    If calcVendas.Ambiente.ModuloUAU.OcorreuErros Then Throw calcVendas.Ambiente.ModuloUAU.Erros
                End If
            End If

            ' The empty typed table fixes column types; PreencheDadosTabelaRelDemonstrativo
            ' converts each string as it is stored.
            Dim TabelaParcela As DataTable = CriaTabelaRelDemonstrativo()
            Return PreencheDadosTabelaRelDemonstrativo(TabelaParcela, VetorParcelas)
        End Function

        ''' <summary>
        ''' Copies each row of the parcel matrix into a new typed row, reading array columns 1 to 32
        ''' in a fixed order. The DataColumn types convert the strings on assignment, so a value
        ''' that does not parse as the column's type raises an exception. Tabela is filled in place
        ''' and also returned; a Nothing array leaves it empty.
        ''' </summary>
        Private Function PreencheDadosTabelaRelDemonstrativo(ByRef Tabela As DataTable, ByVal VetorParcelas As String(,)) As DataTable
            If IsNothing(VetorParcelas) = False Then

                ' GetUpperBound(0) is the last row index, so a matrix with 12 rows gives i from 0
                ' to 11.
                For i As Integer = 0 To VetorParcelas.GetUpperBound(0)
                    Dim Linha As DataRow = Tabela.NewRow()

                    Linha("Tipo") = VetorParcelas(i, 1)
                    Linha("NumParc") = VetorParcelas(i, 2)
                    Linha("TotalParcela") = VetorParcelas(i, 3)
                    Linha("DataVencimento") = VetorParcelas(i, 4)
                    Linha("ValorParcela") = VetorParcelas(i, 5)
                    ' The receipt date is kept only when column 28 (Origem) converts to 1; for any
                    ' other origin DataRecebimento stays DBNull, which also affects the
                    ' receipt-date sort. A non-numeric column 28 makes CDbl throw.
                    If CDbl(VetorParcelas(i, 28)) = 1 Then
                        Linha("DataRecebimento") = VetorParcelas(i, 6)
                    End If

                    Linha("Principal") = VetorParcelas(i, 7)
                    Linha("Juros") = VetorParcelas(i, 8)
                    Linha("Correcao") = VetorParcelas(i, 9)
                    Linha("Multa") = VetorParcelas(i, 10)
                    Linha("JurosAtraso") = VetorParcelas(i, 11)
                    Linha("Acrescimo") = VetorParcelas(i, 12)
                    Linha("Desconto") = VetorParcelas(i, 13)
                    Linha("Residuo") = VetorParcelas(i, 14)
                    Linha("EmIdx") = VetorParcelas(i, 15)
                    Linha("DescontoPorAdiantamento") = VetorParcelas(i, 16)
                    Linha("CorrecaoAtraso") = VetorParcelas(i, 17)
                    Linha("Outros") = VetorParcelas(i, 18)
                    Linha("ValorPagoCorrigido") = VetorParcelas(i, 19)
                    Linha("FormaPgto") = VetorParcelas(i, 20)
                    Linha("Ocorrencia") = VetorParcelas(i, 21)
                    Linha("Descricao") = VetorParcelas(i, 22)
                    Linha("TotalGrupo") = VetorParcelas(i, 23)
                    Linha("TotalNaoConfirmado") = VetorParcelas(i, 24)
                    Linha("Empresa") = VetorParcelas(i, 25)
                    Linha("Obra") = VetorParcelas(i, 26)
                    Linha("NumVenda") = VetorParcelas(i, 27)
                    Linha("Origem") = VetorParcelas(i, 28)
                    ' Empty strings are skipped for the date columns because an empty string
                    ' cannot be stored in a DateTime column; the field stays DBNull instead.
                    If VetorParcelas(i, 29) <> "" Then
                        Linha("DataProrrogacao") = VetorParcelas(i, 29)
                    End If
                    Linha("Competencia") = VetorParcelas(i, 30)
                    ' Same rule as DataProrrogacao: DataDeposito is only set when column 31 holds
                    ' text, otherwise it remains DBNull.
                    If VetorParcelas(i, 31) <> "" Then
                        Linha("DataDeposito") = VetorParcelas(i, 31)
                    End If
                    Linha("DescricaoEmpresa") = VetorParcelas(i, 32)

                    Tabela.Rows.Add(Linha)
                Next
            End If

            Return Tabela
        End Function

        ''' <summary>
        ''' Maps the header matrix into the typed "Cabecalho" table, reading columns 0 to 16 of each
        ''' row. DataVenda, Empresa, TipoVenda and ValorVenda are converted to DateTime, Short,
        ''' Short and Double on assignment. A Nothing array leaves the table empty.
        ''' </summary>
        Private Function PreencheTabelaCabecalho(ByRef Tabela As DataTable, ByVal VetorCabecalho As String(,)) As DataTable
            If IsNothing(VetorCabecalho) = False Then


                For i As Integer = 0 To VetorCabecalho.GetUpperBound(0)
                    Dim Linha As DataRow = Tabela.NewRow()

                    Linha("Cliente") = VetorCabecalho(i, 0)
                    Linha("Venda") = VetorCabecalho(i, 1)
                    Linha("DataVenda") = VetorCabecalho(i, 2)
                    Linha("Obra") = VetorCabecalho(i, 3)
                    Linha("Empresa") = VetorCabecalho(i, 4)
                    Linha("TipoVenda") = VetorCabecalho(i, 5)
                    Linha("ValorVenda") = VetorCabecalho(i, 6)
                    Linha("StatusVenda") = VetorCabecalho(i, 7)
                    Linha("Endereco") = VetorCabecalho(i, 8)
                    Linha("NumeroEnd") = VetorCabecalho(i, 9)
                    Linha("Setor") = VetorCabecalho(i, 10)
                    Linha("Cidade") = VetorCabecalho(i, 11)
                    Linha("UF") = VetorCabecalho(i, 12)
                    Linha("CEP") = VetorCabecalho(i, 13)
                    Linha("FoneRes") = VetorCabecalho(i, 14)
                    Linha("FoneCel") = VetorCabecalho(i, 15)
                    Linha("FoneCom") = VetorCabecalho(i, 16)

                    Tabela.Rows.Add(Linha)
                Next
            End If

            Return Tabela
        End Function

        ''' <summary>
        ''' Builds the empty "Cabecalho" schema; the column names must match those written in
        ''' PreencheTabelaCabecalho, and the result is returned through the function-name variable.
        ''' </summary>
        Private Function CriaTabelaCabecalho() As DataTable
            CriaTabelaCabecalho = New DataTable("Cabecalho")

            CriaTabelaCabecalho.Columns.Add(New DataColumn("Cliente", GetType(String)))
            CriaTabelaCabecalho.Columns.Add(New DataColumn("Venda", GetType(String)))
            CriaTabelaCabecalho.Columns.Add(New DataColumn("DataVenda", GetType(DateTime)))
            CriaTabelaCabecalho.Columns.Add(New DataColumn("Obra", GetType(String)))
            CriaTabelaCabecalho.Columns.Add(New DataColumn("Empresa", GetType(Short)))
            CriaTabelaCabecalho.Columns.Add(New DataColumn("TipoVenda", GetType(Short)))
            CriaTabelaCabecalho.Columns.Add(New DataColumn("ValorVenda", GetType(Double)))
            CriaTabelaCabecalho.Columns.Add(New DataColumn("StatusVenda", GetType(String)))
            CriaTabelaCabecalho.Columns.Add(New DataColumn("Endereco", GetType(String)))
            CriaTabelaCabecalho.Columns.Add(New DataColumn("NumeroEnd", GetType(String)))
            CriaTabelaCabecalho.Columns.Add(New DataColumn("Setor", GetType(String)))
            CriaTabelaCabecalho.Columns.Add(New DataColumn("Cidade", GetType(String)))
            CriaTabelaCabecalho.Columns.Add(New DataColumn("UF", GetType(String)))
            CriaTabelaCabecalho.Columns.Add(New DataColumn("CEP", GetType(String)))
            CriaTabelaCabecalho.Columns.Add(New DataColumn("FoneRes", GetType(String)))
            CriaTabelaCabecalho.Columns.Add(New DataColumn("FoneCel", GetType(String)))
            CriaTabelaCabecalho.Columns.Add(New DataColumn("FoneCom", GetType(String)))
        End Function

        ''' <summary>
        ''' Builds the empty "Parcelas" schema. DataRecebimento and DataVencimento must exist
        ''' because the statement helper sorts on them, and DataProrrogacao and DataDeposito are
        ''' DateTime so empty values must be left unset.
        ''' </summary>
        Private Function CriaTabelaRelDemonstrativo() As DataTable
            CriaTabelaRelDemonstrativo = New DataTable("Parcelas")

            CriaTabelaRelDemonstrativo.Columns.Add(New DataColumn("Tipo", GetType(String)))
            CriaTabelaRelDemonstrativo.Columns.Add(New DataColumn("NumParc", GetType(Integer)))
            CriaTabelaRelDemonstrativo.Columns.Add(New DataColumn("TotalParcela", GetType(Double)))
            CriaTabelaRelDemonstrativo.Columns.Add(New DataColumn("DataVencimento", GetType(DateTime)))
            CriaTabelaRelDemonstrativo.Columns.Add(New DataColumn("ValorParcela", GetType(Double)))
            CriaTabelaRelDemonstrativo.Columns.Add(New DataColumn("DataRecebimento", GetType(DateTime)))
            CriaTabelaRelDemonstrativo.Columns.Add(New DataColumn("Principal", GetType(Double)))
            CriaTabelaRelDemonstrativo.Columns.Add(New DataColumn("Juros", GetType(Double)))
            CriaTabelaRelDemonstrativo.Columns.Add(New DataColumn("Correcao", GetType(Double)))
            CriaTabelaRelDemonstrativo.Columns.Add(New DataColumn("Multa", GetType(Double)))
            CriaTabelaRelDemonstrativo.Columns.Add(New DataColumn("JurosAtraso", GetType(Double)))
            CriaTabelaRelDemonstrativo.Columns.Add(New DataColumn("Acrescimo", GetType(Double)))
            CriaTabelaRelDemonstrativo.Columns.Add(New DataColumn("Desconto", GetType(Double)))
            CriaTabelaRelDemonstrativo.Columns.Add(New DataColumn("Residuo", GetType(Double)))
            CriaTabelaRelDemonstrativo.Columns.Add(New DataColumn("EmIdx", GetType(String)))
            CriaTabelaRelDemonstrativo.Columns.Add(New DataColumn("DescontoPorAdiantamento", GetType(Double)))
            CriaTabelaRelDemonstrativo.Columns.Add(New DataColumn("CorrecaoAtraso", GetType(Double)))
            CriaTabelaRelDemonstrativo.Columns.Add(New DataColumn("Outros", GetType(Double)))
            CriaTabelaRelDemonstrativo.Columns.Add(New DataColumn("ValorPagoCorrigido", GetType(Double)))
            CriaTabelaRelDemonstrativo.Columns.Add(New DataColumn("FormaPgto", GetType(String)))
            CriaTabelaRelDemonstrativo.Columns.Add(New DataColumn("Ocorrencia", GetType(String)))
            CriaTabelaRelDemonstrativo.Columns.Add(New DataColumn("Descricao", GetType(String)))
            CriaTabelaRelDemonstrativo.Columns.Add(New DataColumn("TotalGrupo", GetType(Short)))
            CriaTabelaRelDemonstrativo.Columns.Add(New DataColumn("TotalNaoConfirmado", GetType(String)))
            CriaTabelaRelDemonstrativo.Columns.Add(New DataColumn("Empresa", GetType(Short)))
            CriaTabelaRelDemonstrativo.Columns.Add(New DataColumn("Obra", GetType(String)))
            CriaTabelaRelDemonstrativo.Columns.Add(New DataColumn("NumVenda", GetType(Integer)))
            CriaTabelaRelDemonstrativo.Columns.Add(New DataColumn("Origem", GetType(Short)))
            CriaTabelaRelDemonstrativo.Columns.Add(New DataColumn("DataProrrogacao", GetType(DateTime)))
            CriaTabelaRelDemonstrativo.Columns.Add(New DataColumn("Competencia", GetType(String)))
            CriaTabelaRelDemonstrativo.Columns.Add(New DataColumn("DataDeposito", GetType(DateTime)))
            CriaTabelaRelDemonstrativo.Columns.Add(New DataColumn("DescricaoEmpresa", GetType(String)))
        End Function

        ''' <summary>
        ''' Records an automatic attendance for a sale with action code 7 and a comment produced by
        ''' GerVenda.MontaChaveEcomentarioExtCliente. When that attendance comes back already closed
        ''' and an evaluation text is produced, it emails that text to the responsible user
        ''' configured for action 7. The endpoint returns 200 whether or not an email was sent; only
        ''' exceptions change the result.
        ''' </summary>
        <Route("GravarAtendAutomatico")>
        Public Function GravarAtendAutomatico(ByVal request As GravarAtendAutomaticoRequest) As IHttpActionResult
            Dim gerAtendAuto As GerAtendimentoAuto
            Dim gerenciadorVenda As GerVenda
            Dim dadosAtend As DadosComplementaresAtendimento
            Dim coment As String
            Dim AvaAtend As New Talledex.UAU.WUI.avaliacaoAtendimento.AvaliacaoAtendimento()
            Dim repAtend As New GerAtendimento()
            Dim atend As Talledex.UAU.Repositorio.Atendimento
            Dim cod_atd As Integer
            Dim aux As String
            Dim gerAtendAutoConfig As GerAtendimentoAuto = New GerAtendimentoAuto()
            Try
                coment = ""
                gerAtendAuto = New GerAtendimentoAuto()
                gerenciadorVenda = New GerVenda()
                dadosAtend = New DadosComplementaresAtendimento()
                ' coment starts empty and is handed to MontaChaveEcomentarioExtCliente together
                ' with the sale key, then used as the attendance comment.
                gerenciadorVenda.MontaChaveEcomentarioExtCliente(request.empresa, request.obra, request.num_venda, "", "", coment)
                ' Action 7 is also the key used below to read the automatic-attendance
                ' configuration, so both must stay in step.
                dadosAtend.acao = 7
                dadosAtend.Coment = coment
                dadosAtend.Emp = request.empresa
                dadosAtend.Obra = request.obra
                dadosAtend.Ven = request.num_venda
                dadosAtend.usuarioLogado = ""
                ' GerarAtendimentoAuto returns the new attendance code, which drives the lookup,
                ' the evaluation and the email below.
                cod_atd = gerAtendAuto.GerarAtendimentoAuto(dadosAtend)
                atend = repAtend.ConsultarDadosAtendimento(cod_atd)
                ' RowCount > 0 guards against a missing attendance before Status_atd is read; only
                ' attendances with status Encerrado get an evaluation.
                If atend.RowCount > 0 AndAlso atend.Status_atd = GerAtendimento.StatusAtendimento.Encerrado Then
                    ' The evaluation is built for the new attendance with a second argument of 0;
                    ' an empty result means nothing is sent.
                    aux = AvaAtend.PreencherAvaliacaoAtendimento(cod_atd, 0)
                    If Len(aux) > 0 Then
                        Dim Config As ConfigAtendimentoAutomatico = New ConfigAtendimentoAutomatico()
                        ' The configuration for the same action code supplies UsrResp_caa, the
                        ' user who receives the evaluation email.
                        Config = gerAtendAutoConfig.ConsultaAcaoConfig(dadosAtend.acao)
                        If Config.RowCount > 0 Then
                            ' A configuration row with an empty responsible user skips the email
                            ' without any error.
                            If Not Config.UsrResp_caa.ToString = "" Then
                                repAtend.GerarEmailAvaliacaoAtendimento(cod_atd, Config.UsrResp_caa.ToString, aux)
                            End If
                        End If
                    End If
                End If
                Return Ok()
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex, "")
            Finally
                gerAtendAuto = Nothing
                gerenciadorVenda = Nothing
            End Try
        End Function

        ''' <summary>
        ''' Lists the items of one sale from both ItensRecebidas and ItensVenda, with product
        ''' description and unit identifier. TotalProduto is price times quantity minus direct
        ''' commission, e.g. 1000 * 2 - 100 = 1900. Column names in the result come from the first
        ''' SELECT, so callers read the _itr names for both sources.
        ''' </summary>
        Private Function ConsultarItensVenda(ByVal intEmpresa As Integer, ByVal strObra As String, ByVal intNumVenda As Integer) As DataTable
            Try
                ' Six parameters for six ? markers: company, work and sale number for the first
                ' SELECT, then the same three again for the second. Names repeat, so matching is
                ' by position.
                Dim oleDbParametros(5) As SqlClient.SqlParameter
                oleDbParametros(0) = New SqlClient.SqlParameter("@Empresa", intEmpresa)
                oleDbParametros(1) = New SqlClient.SqlParameter("@Obra", strObra)
                oleDbParametros(2) = New SqlClient.SqlParameter("@NumVenda", intNumVenda)
                oleDbParametros(3) = New SqlClient.SqlParameter("@Empresa", intEmpresa)
                oleDbParametros(4) = New SqlClient.SqlParameter("@Obra", strObra)
                oleDbParametros(5) = New SqlClient.SqlParameter("@NumVenda", intNumVenda)

                Dim sSQL As New StringBuilder()

                sSQL.Append("SELECT Empresa_itr, Produto_itr, Descricao_psc, CodPerson_itr, PrecoProc_Itr, Qtde_Itr, ")
                sSQL.Append("Contrato_Itr, NumVend_Itr, Obra_Itr, Identificador_unid, ")
                ' A NULL in any of price, quantity or commission makes TotalProduto NULL for that
                ' item.
                sSQL.Append("((PrecoProc_Itr * Qtde_Itr) - ValComissaoDir_Itr) AS TotalProduto ")
                sSQL.Append("FROM ItensRecebidas ")
                sSQL.Append("LEFT JOIN PrdSrv ON ")
                sSQL.Append("PrdSrv.NumProd_psc = ItensRecebidas.Produto_Itr ")
                ' LEFT JOINs keep items that have no product or unit record; Identificador_unid is
                ' then NULL.
                sSQL.Append("LEFT JOIN UnidadePer ")
                sSQL.Append("ON UnidadePer.Empresa_unid = ItensRecebidas.Empresa_itr ")
                sSQL.Append("AND UnidadePer.Obra_unid = ItensRecebidas.Obra_Itr ")
                sSQL.Append("AND UnidadePer.NumPer_unid = ItensRecebidas.CodPerson_Itr ")
                sSQL.Append("AND UnidadePer.Prod_unid = ItensRecebidas.Produto_Itr ")
                sSQL.Append("WHERE (ItensRecebidas.Empresa_itr = ?) AND ")
                sSQL.Append("(ItensRecebidas.Obra_Itr = ?) AND ")
                sSQL.Append("(ItensRecebidas.NumVend_Itr = ?) ")
                ' UNION removes rows that are identical across the two item sources.
                sSQL.Append(" UNION ")
                sSQL.Append("SELECT Empresa_itv, Produto_itv, Descricao_psc, CodPerson_itv, PrecoProc_Itv, Qtde_Itv, ")
                sSQL.Append("Contrato_Itv, NumVend_Itv, Obra_Itv, Identificador_unid, ")
                sSQL.Append("((PrecoProc_Itv * Qtde_Itv) - ValComissaoDir_Itv) AS TotalProduto ")
                sSQL.Append("FROM ItensVenda ")
                sSQL.Append("LEFT JOIN PrdSrv ON ")
                sSQL.Append("PrdSrv.NumProd_psc = ItensVenda.Produto_Itv ")
                sSQL.Append("LEFT JOIN UnidadePer ")
                sSQL.Append("ON UnidadePer.Empresa_unid = ItensVenda.Empresa_itv ")
                sSQL.Append("AND UnidadePer.Obra_unid = ItensVenda.Obra_Itv ")
                sSQL.Append("AND UnidadePer.NumPer_unid = ItensVenda.CodPerson_Itv ")
                sSQL.Append("AND UnidadePer.Prod_unid = ItensVenda.Produto_Itv ")
                sSQL.Append("WHERE (ItensVenda.Empresa_itv = ?) AND ")
                sSQL.Append("(ItensVenda.Obra_Itv = ?) AND ")
                sSQL.Append("(ItensVenda.NumVend_Itv = ?)")

                ConsultarItensVenda = MetodosGerais.RetornaDataSet(sSQL.ToString(), oleDbParametros, CommandType.Text).Tables(0)
            Catch ex As Exception
                Throw ex
            End Try
        End Function

        ''' <summary>
        ''' Turns the stored extract configuration (set 1) into a one-column table of field codes,
        ''' Campo_exc, that endpoints query with Select. The n-th configuration record is mapped to
        ''' a code through a fixed Choose list, and the code is added according to that record's
        ''' Valor_cec. Request options then append further codes. With relatorioV2 an empty
        ''' selection is returned as is, so the V2 endpoint can reject it.
        ''' </summary>
        Friend Function RetornaConfigExtrato(ByVal tipoOrdenacao As Byte, ByVal valorAntecipado As Boolean, ByVal dataProrrogacao As Boolean?, ByVal ocultarPersonalizacao As Boolean, ByVal ocultarUsuario As Boolean, Optional ByVal relatorioV2 As Boolean = False) As DataSet
            Dim gerenciadorVenda As GerVenda = New GerVenda()
            Dim confExtc As ConfiguracaoExtratoCliente = New ConfiguracaoExtratoCliente()
            Dim i As Integer
            Dim tblSelecionadas As DataTable = New DataTable()
            Dim ds As DataSet = New DataSet()
            Dim ComSaldoCessao As Boolean = True

            Try
                ' ConsultarConfiguracaoExtratoCliente(1) returns a recordset-style object: the
                ' loop reads DefaultView.RecordCount, Fields and MoveNext, so records are consumed
                ' in their stored order and position matters.
                confExtc = gerenciadorVenda.ConsultarConfiguracaoExtratoCliente(1)

                ' Campo_exc is typed Int32 so the numeric filters such as "Campo_exc = 17" used by
                ' the endpoints compare numbers.
                tblSelecionadas.Columns.Add("Campo_exc", Type.GetType("System.Int32"))

                ' i is the record position, starting at 1, because Choose is 1-based.
                For i = 1 To confExtc.DefaultView.RecordCount
                    ' Choose picks the i-th value from 44 codes; for example record 5 maps to 22,
                    ' record 21 to 17, record 23 to 31, record 42 to 25 and record 44 to 43.
                    ' Positions holding 0 are never added, and for i beyond 44 Choose returns
                    ' Nothing, which CInt turns into 0.
                    Dim intCampo As Integer = CInt(Choose(i, 1, 3, 6, 4, 22, 23, 8, 9, 10, 11, 33, 13, 14, 0, 15, 7, 0, 0, 16, 0, 17, 12, 31, 0, 0, 0, 0, 2, 5, 32, 0, 20, 0, 0, 30, 0, 0, 27, 26, 28, 29, 25, 42, 43))

                    ' A code of 0 converts to False, so records mapped to 0 are skipped but
                    ' MoveNext still runs for them.
                    If intCampo Then
                        If confExtc.DefaultView.Fields("Valor_cec").Value Then
                            ' Records 21 and 42 are handled by the special cases below instead of
                            ' being added directly when their value is True.
                            If Not i = 21 And Not i = 42 Then
                                tblSelecionadas.Rows.Add(intCampo)
                            End If

                            ' Record 42 (code 25) is added only when the request leaves
                            ' dataProrrogacao unset; when the request sets it, code 25 is decided
                            ' later from the request value instead. intCampo is 25 at this
                            ' position, so the comparison with 22 does not exclude it.
                            If Not dataProrrogacao.HasValue And i = 42 And Not intCampo = 22 Then
                                tblSelecionadas.Rows.Add(intCampo)
                            End If
                        Else
                            ' Record 21 works inversely: code 17 is selected when its stored value
                            ' is False and left out when True.
                            If i = 21 And confExtc.DefaultView.Fields("Valor_cec").Value = False Then
                                tblSelecionadas.Rows.Add(intCampo)
                            End If
                            ' A False record 23 clears ComSaldoCessao, so code 31 is not appended
                            ' at the end. If record 23 is True, code 31 is added here and again at
                            ' the end, and the Select lookups simply find two rows. With fewer
                            ' than 23 records ComSaldoCessao stays True and 31 is appended.
                            If i = 23 Then
                                ComSaldoCessao = False
                            End If
                        End If
                    End If

                    confExtc.DefaultView.MoveNext()
                Next

                ' For V2 an empty selection means no configuration record chose a field; it is
                ' returned without the request-driven codes so the caller can report the missing
                ' configuration.
                If relatorioV2 And tblSelecionadas.Rows.Count = 0 Then
                    ds.Tables.Add(tblSelecionadas)
                    Return ds
                Else
                    ' Request options add fixed codes: ordering 1 adds 21, valorAntecipado adds
                    ' 24, a True dataProrrogacao adds 25, ocultarPersonalizacao adds 18 and
                    ' ocultarUsuario adds 19.
                    If tipoOrdenacao = 1 Then
                        tblSelecionadas.Rows.Add(21)
                    End If

                    If valorAntecipado = True Then
                        tblSelecionadas.Rows.Add(24)
                    End If

                    If dataProrrogacao.GetValueOrDefault Then
                        tblSelecionadas.Rows.Add(25)
                    End If

                    If ocultarPersonalizacao Then
                        tblSelecionadas.Rows.Add(18)
                    End If

                    If ocultarUsuario Then
                        tblSelecionadas.Rows.Add(19)
                    End If

                    ' Code 31 is appended unless record 23 was found and False.
                    If ComSaldoCessao Then
                        tblSelecionadas.Rows.Add(31)
                    End If

                    ds.Tables.Add(tblSelecionadas)
                    Return ds
                End If
            Catch ex As Exception
                Throw ex
            End Try
        End Function

        ''' <summary>
        ''' Returns the balance of earlier rights assignments for a sale as a Double, straight from
        ''' GerVenda; the V2 PDF passes it to the report as cessoDireito.
        ''' </summary>
        Friend Function ConsultarSaldoCessoesDireitoAnteriores(ByVal intEmpresa As Integer, ByVal strObra As String, ByVal intNumVenda As Integer) As Double
            Dim gerenciadorVenda As GerVenda = New GerVenda()

            Try
                ConsultarSaldoCessoesDireitoAnteriores = gerenciadorVenda.ConsultarSaldoCessoesDireitoAnteriores(intEmpresa, strObra, intNumVenda)
            Catch
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Checks the tipos_parc list format: comma-separated items, each wrapped in single quotes
        ''' and holding exactly two quotes. For example "'A','B'" passes (2 items, 4 quotes), while
        ''' "'A',B" fails because 3 quotes differ from 2 * 2. Nothing or an empty string is
        ''' accepted, meaning no parcel types are excluded.
        ''' </summary>
        Private Function ParametroTipoParcelaValido(ByVal tipos_parc As String) As Boolean
            Try
                If IsNothing(tipos_parc) OrElse tipos_parc.Length = 0 Then Return True

                Dim arryTipos As String() = tipos_parc.Split(","c)

                ' The total quote count must equal twice the number of comma-separated items,
                ' which rejects lists where any item lacks or adds quotes before the per-item
                ' checks run.
                If tipos_parc.Count(Function(p As Char) p = "'") <> (arryTipos.Count * 2) Then Return False

                For Each tipo As String In arryTipos
                    ' Each trimmed item must start and end with a quote, so spaces around items
                    ' are allowed, as in "'A', 'B'".
                    If Not (tipo.Trim.Substring(0, 1) = "'" AndAlso tipo.Trim.Substring(tipo.Trim.Length - 1, 1) = "'") Then Return False
                    If tipo.Count(Function(p As Char) p = "'") <> 2 Then Return False
                Next

                Return True

            Catch
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Builds the client statement PDF through the report service and returns it as a base64
        ''' string. Steps run in order: open the shared connection, reject a pending renegotiation
        ''' when the general setting requires it, reject orderings other than 0 or 1, reject unknown
        ''' sales, then read company hide options and the field configuration. Configuration codes
        ''' become flags that drive both the data query and the report layout.
        ''' </summary>
        <Route("GerarPDFExtratoClienteV2")>
        <Integracao>
        <SwaggerResponse(HttpStatusCode.OK, "Requisição realizada com sucesso.", GetType(String))>
        <SwaggerResponse(HttpStatusCode.BadRequest, "Não foi possível realizar sua requisição.", GetType(ResponseHandler))>
        <SwaggerResponse(HttpStatusCode.InternalServerError, "Ocorreu um erro ao processar sua requisição.", GetType(ResponseHandler))>
        Public Function GerarPDFExtratoClienteV2(ByVal request As GerarPDFExtratoClienteRequest) As IHttpActionResult
            Try
                Dim gerenciadorVenda As New GerVenda()
                Dim parmsVendaHistPendente As New DTOParmsVendaHistPendente()
                Dim gerConfUau As New GerConfiguracoesUAU
                Dim parcelasPassiveisExibir As String
                Dim consDireconsaidos As Double

                Dim acompComp As New UAUApi.AcompContratos.AcompContratosController
                ' UAUADODBUtil.Cnuau is shared state; it is opened with the user connection string
                ' only when not yet set, before any manager call below runs.
                If UAUADODBUtil.IsCnUauNothing Then UAUADODBUtil.Cnuau = UAUADODBUtil.OPENSqlConnection(UAUADODBUtil.CarregarStringConexao(UAUADODBUtil.connStringUtilizar.Usuario))
                parmsVendaHistPendente.Empresa = request.empresa
                parmsVendaHistPendente.Obra = request.obra
                parmsVendaHistPendente.NumeroVenda = request.numVenda
                parmsVendaHistPendente.TipoValidacao = EnTipoValidacao.RenegotiateContract

                ' The renegotiation check applies only when WRestringirRelatVendaManutencao reads
                ' "sim" in any letter case; the default "-1" leaves it off.
                If LCase(gerConfUau.ConsultarConfigGerais("ConfGeral", "WRestringirRelatVendaManutencao", "-1")).Equals("sim") Then
                    If gerenciadorVenda.VendaHistPendente(parmsVendaHistPendente).Pendente Then
                        Return ResponseHandler.BadRequest($"Não foi possível gerar o extrato da venda {parmsVendaHistPendente.NumeroVenda} na empresa {parmsVendaHistPendente.Empresa} e obra {parmsVendaHistPendente.Obra} pois esta possui renegociação pendente.", "")
                    End If
                End If

                ' Not binds looser than =, so this rejects every value other than 0 and 1.
                If Not request.tipoOrdenacao = 0 And Not request.tipoOrdenacao = 1 Then
                    Return ResponseHandler.BadRequest("O tipo de ordenação só permite valores entre 0 e 1!", "")
                End If

                If gerenciadorVenda.VerificarSeVendaExiste(request.empresa, request.obra, request.numVenda) = False Then
                    Return ResponseHandler.BadRequest($"A venda informada não existe.", "")
                End If

                Dim RestPrecos As Boolean
                Dim RestValor As Boolean
                Dim RestContrato As Boolean

                ' Each company option counts only when its value equals "1": WVendaOculContrato
                ' sets RestContrato, WVendaOculPreco sets RestValor and WVendaOculTotal sets
                ' RestPrecos, which feed OcultarContrato, OcultarPreco and OcultarTotal below.
                If LCase(gerConfUau.ConsultaConfigEmpresa(request.empresa, "WVendaOculContrato", "").Equals("1")) Then RestContrato = True
                If LCase(gerConfUau.ConsultaConfigEmpresa(request.empresa, "WVendaOculPreco", "").Equals("1")) Then RestValor = True
                If LCase(gerConfUau.ConsultaConfigEmpresa(request.empresa, "WVendaOculTotal", "").Equals("1")) Then RestPrecos = True

                ' relatorioV2 is True, so an empty table means no configuration record selected a
                ' field; request-driven codes are not appended in that case.
                Dim dsConfigExtrato As DataSet = RetornaConfigExtrato(request.tipoOrdenacao, request.valorAntecipado, request.dataProrrogacao, request.ocultarPersonalizacao, request.ocultarUsuario, True)
                If dsConfigExtrato.Tables(0).Rows.Count = 0 Then
                    Return ResponseHandler.BadRequest("Não há configurações extrato da venda (Visão Cliente)", "")
                End If

                ' The work lookup only supplies the description; when it returns no row
                ' DescricaoEmpreendimento stays Nothing and is passed to the report that way.
                Dim dsComplementar As DataSet = acompComp.ConsultarObraPorChave(request.obra, request.empresa)

                Dim DescricaoEmpreendimento As String

                If dsComplementar.Tables.Count > 0 AndAlso dsComplementar.Tables(0).Rows.Count > 0 Then
                    ' The description is built as work code, " - ", then Descr_obr, for example
                    ' "OB01 - Torre A".
                    DescricaoEmpreendimento = request.obra & " - " & dsComplementar.Tables(0).Rows(0)("Descr_obr")
                End If

                Dim b64 As String = ""
                Dim rs As DataRow()

                Dim ds_Extrato As DataSet = New DataSet()

                Dim ExibirNumDocto As Boolean
                Dim ExibirVlrInicialStatus As Boolean
                Dim ExibirOutrosRestituidos As Boolean
                Dim ExibirDescontoAntecipacao As Boolean
                Dim ExibirSaldoAPagar As Boolean
                Dim ExibirCorrecao As Boolean
                Dim ExibirJurosParcela As Boolean
                Dim ExibirJuros As Boolean
                Dim exibirDescricaoParcela As Boolean
                Dim exibirDtVencimento As Boolean
                Dim exibirDtRecebimento As Boolean
                Dim exibirValorParcela As Boolean
                Dim exibirPrincipal As Boolean
                Dim exibirValorOriginalJurosCorrecao As Boolean
                Dim exibirPrincipalJuros As Boolean
                Dim exibirJurosDaParcela As Boolean
                Dim exibirValorCorrecao As Boolean
                Dim exibirMulta As Boolean
                Dim exibirJurosAtraso As Boolean
                Dim exibirCompetencia As Boolean
                Dim exibirAcrescimo As Boolean
                Dim exibirDescAntecipacao As Boolean
                Dim exibirCorrecaoAtraso As Boolean
                Dim exibirResiduo As Boolean
                Dim exibirDescricao As Boolean
                Dim exibirOutros As Boolean
                Dim exibirTotalAno As Boolean
                Dim exibirSaldoCessaoDireito As Boolean
                Dim exibirValorDaVenda As Boolean
                Dim DestarParcelasCorrecaoFinanciamento As Boolean
                Dim desconsiderarParcelasCarteira As Boolean
                Dim exibirDesconto As Boolean

                ' Each Select below turns the presence of one code in the configuration table into
                ' a True flag; Boolean locals start False in VB, so absent codes leave flags off.
                ' Some codes feed two flags: 7 sets both ExibirVlrInicialStatus and
                ' exibirPrincipalJuros, and 13 sets both ExibirOutrosRestituidos and
                ' exibirDescAntecipacao.
                rs = dsConfigExtrato.Tables(0).Select("Campo_exc = 17")
                If rs.Length > 0 Then
                    ExibirNumDocto = True
                End If

                rs = dsConfigExtrato.Tables(0).Select("Campo_exc = 7")
                If rs.Length > 0 Then
                    ExibirVlrInicialStatus = True
                End If

                rs = dsConfigExtrato.Tables(0).Select("Campo_exc = 13")
                If rs.Length > 0 Then
                    ExibirOutrosRestituidos = True
                End If

                rs = dsConfigExtrato.Tables(0).Select("Campo_exc = 26")
                If rs.Length > 0 Then
                    ExibirDescontoAntecipacao = True
                End If

                rs = dsConfigExtrato.Tables(0).Select("Campo_exc = 27")
                If rs.Length > 0 Then
                    ExibirSaldoAPagar = True
                End If

                rs = dsConfigExtrato.Tables(0).Select("Campo_exc = 29")
                If rs.Length > 0 Then
                    ExibirCorrecao = True
                End If

                rs = dsConfigExtrato.Tables(0).Select("Campo_exc = 30")
                If rs.Length > 0 Then
                    ExibirJurosParcela = True
                End If

                ' Code 31 comes from configuration record 23, or is appended by
                ' RetornaConfigExtrato when that record is not found False.
                rs = dsConfigExtrato.Tables(0).Select("Campo_exc = 31")
                If rs.Length > 0 Then
                    ExibirJuros = True
                End If

                rs = dsConfigExtrato.Tables(0).Select("Campo_exc = 1")
                If rs.Length > 0 Then
                    exibirDescricaoParcela = True
                End If

                rs = dsConfigExtrato.Tables(0).Select("Campo_exc = 3")
                If rs.Length > 0 Then
                    exibirDtVencimento = True
                End If

                rs = dsConfigExtrato.Tables(0).Select("Campo_exc = 4")
                If rs.Length > 0 Then
                    exibirDtRecebimento = True
                End If

                rs = dsConfigExtrato.Tables(0).Select("Campo_exc = 6")
                If rs.Length > 0 Then
                    exibirValorParcela = True
                End If

                rs = dsConfigExtrato.Tables(0).Select("Campo_exc = 22")
                If rs.Length > 0 Then
                    exibirPrincipal = True
                End If

                rs = dsConfigExtrato.Tables(0).Select("Campo_exc = 5")
                If rs.Length > 0 Then
                    exibirValorOriginalJurosCorrecao = True
                End If

                rs = dsConfigExtrato.Tables(0).Select("Campo_exc = 7")
                If rs.Length > 0 Then
                    exibirPrincipalJuros = True
                End If

                rs = dsConfigExtrato.Tables(0).Select("Campo_exc = 23")
                If rs.Length > 0 Then
                    exibirJurosDaParcela = True
                End If

                rs = dsConfigExtrato.Tables(0).Select("Campo_exc = 8")
                If rs.Length > 0 Then
                    exibirValorCorrecao = True
                End If

                rs = dsConfigExtrato.Tables(0).Select("Campo_exc = 9")
                If rs.Length > 0 Then
                    exibirMulta = True
                End If

                rs = dsConfigExtrato.Tables(0).Select("Campo_exc = 10")
                If rs.Length > 0 Then
                    exibirJurosAtraso = True
                End If

                rs = dsConfigExtrato.Tables(0).Select("Campo_exc = 28")
                If rs.Length > 0 Then
                    exibirCompetencia = True
                End If

                rs = dsConfigExtrato.Tables(0).Select("Campo_exc = 11")
                If rs.Length > 0 Then
                    exibirAcrescimo = True
                End If

                rs = dsConfigExtrato.Tables(0).Select("Campo_exc = 13")
                If rs.Length > 0 Then
                    exibirDescAntecipacao = True
                End If

                rs = dsConfigExtrato.Tables(0).Select("Campo_exc = 15")
                If rs.Length > 0 Then
                    exibirCorrecaoAtraso = True
                End If

                rs = dsConfigExtrato.Tables(0).Select("Campo_exc = 14")
                If rs.Length > 0 Then
                    exibirResiduo = True
                End If

                rs = dsConfigExtrato.Tables(0).Select("Campo_exc = 2")
                If rs.Length > 0 Then
                    exibirDescricao = True
                End If

                rs = dsConfigExtrato.Tables(0).Select("Campo_exc = 12")
                If rs.Length > 0 Then
                    exibirOutros = True
                End If

                rs = dsConfigExtrato.Tables(0).Select("Campo_exc = 16")
                If rs.Length > 0 Then
                    exibirTotalAno = True
                End If

                ' Code 20 comes from configuration record 32.
                rs = dsConfigExtrato.Tables(0).Select("Campo_exc = 20")
                If rs.Length > 0 Then
                    exibirSaldoCessaoDireito = True
                End If

                rs = dsConfigExtrato.Tables(0).Select("Campo_exc = 32")
                If rs.Length > 0 Then
                    exibirValorDaVenda = True
                End If

                ' Codes 42 and 43 come only from configuration records 43 and 44; the latter also
                ' decides whether portfolio parcels are disregarded in the calculation.
                rs = dsConfigExtrato.Tables(0).Select("Campo_exc = 42")
                If rs.Length > 0 Then
                    DestarParcelasCorrecaoFinanciamento = True
                End If

                rs = dsConfigExtrato.Tables(0).Select("Campo_exc = 43")
                If rs.Length > 0 Then
                    desconsiderarParcelasCarteira = True
                End If

                rs = dsConfigExtrato.Tables(0).Select("Campo_exc = 33")
                If rs.Length > 0 Then
                    exibirDesconto = True
                End If

                ' Layout flags for the report, sent as configuracaoCliente. DtProrrogacao takes
                ' the request's nullable value directly rather than code 25, DestacarCustas takes
                ' code 30 while JurosParcela takes code 23, and mostrarAPagar mirrors code 17.
                Dim pars = New Dictionary(Of String, Object) From {
                    {"parcela", exibirDescricaoParcela},
                    {"DtVencimento", exibirDtVencimento},
                    {"DtRecebimento", exibirDtRecebimento},
                    {"ValorParcela", exibirValorParcela},
                    {"Principal", exibirPrincipal},
                    {"ValorOriginalJurosCorrecao", exibirValorOriginalJurosCorrecao},
                    {"PrincipalJuros", exibirPrincipalJuros},
                    {"JurosParcela", exibirJurosDaParcela},
                    {"Correcao", exibirValorCorrecao},
                    {"Multa", exibirMulta},
                    {"JurosAtraso", exibirJurosAtraso},
                    {"Competencia", exibirCompetencia},
                    {"Acrescimo", exibirAcrescimo},
                    {"DescAntecipacao", exibirDescAntecipacao},
                    {"CorrecaoAtr", exibirCorrecaoAtraso},
                    {"Residuo", exibirResiduo},
                    {"DtProrrogacao", request.dataProrrogacao},
                    {"Descricao", exibirDescricao},
                    {"Outros", exibirOutros},
                    {"Desconto", exibirDesconto},
                    {"TotalAno", exibirTotalAno},
                    {"MostrarSaldoCessaoDireito", exibirSaldoCessaoDireito},
                    {"mostrarAPagar", ExibirNumDocto},
                    {"DestacarCustas", ExibirJurosParcela},
                    {"DestarParcelasCorrecaoDeFinanciamento", DestarParcelasCorrecaoFinanciamento},
                    {"ValorDaVenda", exibirValorDaVenda},
                    {"OcultarPreco", RestValor},
                    {"OcultarTotal", RestPrecos},
                    {"OcultarContrato", RestContrato},
                    {"ocultarPersonalizacao", request.ocultarPersonalizacao},
                    {"ocultarUsuario", request.ocultarUsuario}}


                ' The parcel types to leave out come from stored configuration set 1, not from the
                ' request.
                parcelasPassiveisExibir = gerenciadorVenda.ConsultarListaParcelasDesconsideradasExtratoCliente(1)
                ' The earlier-assignments balance is read separately because it is not part of the
                ' statement DataSet.
                consDireconsaidos = ConsultarSaldoCessoesDireitoAnteriores(request.empresa, request.obra, request.numVenda)

                ' .Date drops the time part for the calculation; the report still receives the
                ' original request.dataCalculo.
                Dim dataCalculo As Date = request.dataCalculo.Date

                ' Arguments bind by position. Code 17 goes to MostrarAPagas, 7 to princJuros, 13
                ' to descontoPorAdiantamento, 27 to nomeFantasia, 26 to ocultaPrefCustas, 29 to
                ' exibirDataDeposito, 31 to ocultarPago, and 43 to
                ' desconsiderarParcelasVendaCarteira. Keep this order when adding or moving
                ' arguments.
                ds_Extrato = ConsultarDadosDemonstrativoPagtoCliente(request.empresa, request.obra, request.numVenda,
                                                           parcelasPassiveisExibir, request.tipoOrdenacao, ExibirNumDocto,
                                                           ExibirVlrInicialStatus, ExibirOutrosRestituidos, request.valorAntecipado, ExibirSaldoAPagar,
                                                           ExibirDescontoAntecipacao, dataCalculo, ExibirCorrecao, ExibirJuros, desconsiderarParcelasCarteira)

                ' The report service is resolved per request through ServicesHandler.
                Dim repService As IServiceReportsApi = ServicesHandler.ControllerGetService(Of IServiceReportsApi)()

                Dim pars2 = New Dictionary(Of String, Object) From {
                    {"dadosDemonstrativo", ds_Extrato},
                    {"dataCalculo", request.dataCalculo},
                    {"cessoDireito", consDireconsaidos},
                    {"configuracaoCliente", pars},
                    {"DescricaoEmpreendimento", DescricaoEmpreendimento}
                }

                ' The service renders the named report to PDF from pars2 and returns base64 text,
                ' which is sent as the 200 body.
                b64 = repService.ExportarBase64("GerarPDFExtratoClienteReport", ReportExportsTypes.Pdf, pars2)

                Return Ok(b64)

            Catch ex As Exception
                Return ResponseHandler.ServerError(ex, "")
            End Try
        End Function

        ''' <summary>
        ''' Builds the client statement PDF locally with the rptExtrato report. It runs the same
        ''' pre-checks as the V2 endpoint but calls RetornaConfigExtrato without relatorioV2, so an
        ''' empty configuration is not rejected. The report receives the configuration DataSet and
        ''' the statement tables, is run, and is exported to a memory stream.
        ''' </summary>
        <Route("GerarPDFExtratoCliente")>
        <Integracao>
        <SwaggerResponse(HttpStatusCode.OK, "Requisição realizada com sucesso.", GetType(String))>
        <SwaggerResponse(HttpStatusCode.BadRequest, "O tipo de ordenação só permite valores entre 0 e 1!", GetType(ResponseHandler))>
        <SwaggerResponse(HttpStatusCode.InternalServerError, "Ocorreu um erro ao processar sua requisição.", GetType(ResponseHandler))>
        Public Function GerarPDFExtratoCliente(ByVal request As GerarPDFExtratoClienteRequest) As IHttpActionResult
            Try
                Dim ms As New MemoryStream()
                Dim exportadorPdf As New PdfExport()
                Dim gerenciadorVenda As GerVenda = New GerVenda()
                Dim vendaPend As GerVenda.VendaPendente = New GerVenda.VendaPendente()
                Dim parmsVendaHistPendente As New DTOParmsVendaHistPendente()
                Dim gerConfUau As New GerConfiguracoesUAU
                Dim parcelasPassiveisExibir As String

                ' Same shared connection setup as the V2 endpoint; it must run before the manager
                ' calls below.
                If UAUADODBUtil.IsCnUauNothing Then UAUADODBUtil.Cnuau = UAUADODBUtil.OPENSqlConnection(UAUADODBUtil.CarregarStringConexao(UAUADODBUtil.connStringUtilizar.Usuario))
                parmsVendaHistPendente.Empresa = request.empresa
                parmsVendaHistPendente.Obra = request.obra
                parmsVendaHistPendente.NumeroVenda = request.numVenda
                parmsVendaHistPendente.TipoValidacao = EnTipoValidacao.RenegotiateContract

                If LCase(gerConfUau.ConsultarConfigGerais("ConfGeral", "WRestringirRelatVendaManutencao", "-1")).Equals("sim") Then
                    If gerenciadorVenda.VendaHistPendente(parmsVendaHistPendente).Pendente Then
                        Return ResponseHandler.BadRequest($"Não foi possível gerar o extrato da venda {parmsVendaHistPendente.NumeroVenda} na empresa {parmsVendaHistPendente.Empresa} e obra {parmsVendaHistPendente.Obra} pois esta possui renegociação pendente.", "")
                    End If
                End If

                If Not request.tipoOrdenacao = 0 And Not request.tipoOrdenacao = 1 Then
                    Return ResponseHandler.BadRequest("O tipo de ordenação só permite valores entre 0 e 1!", "")
                End If

                If gerenciadorVenda.VerificarSeVendaExiste(request.empresa, request.obra, request.numVenda) = False Then
                    Return ResponseHandler.BadRequest($"A venda informada não existe.", "")
                End If

                ' Without relatorioV2, request-driven codes are always appended, so the table can
                ' be non-empty even when no configuration record is on.
                Dim dsConfigExtrato As DataSet = RetornaConfigExtrato(request.tipoOrdenacao, request.valorAntecipado, request.dataProrrogacao, request.ocultarPersonalizacao, request.ocultarUsuario)
                ' The report receives the whole configuration DataSet, so the codes also steer its
                ' layout, not only the flags read here.
                Dim rpt As rptExtrato = New rptExtrato(dsConfigExtrato)
                rpt.CodigoEmpresaUauWeb = request.empresa
                Dim b64 As String = ""
                Dim rs As DataRow()

                Dim ds_Extrato As DataSet = New DataSet()

                Dim ExibirNumDocto As Boolean
                Dim ExibirVlrInicialStatus As Boolean
                Dim ExibirOutrosRestituidos As Boolean
                Dim ExibirDescontoAntecipacao As Boolean
                Dim ExibirSaldoAPagar As Boolean
                Dim ExibirCorrecao As Boolean
                Dim ExibirJurosParcela As Boolean
                Dim ComSaldoDeposito As Boolean

                ' Each loop only sets its flag when Select found at least one row, which is the
                ' same test as Length > 0 in the V2 endpoint.
                rs = dsConfigExtrato.Tables(0).Select("Campo_exc = 17")
                For Each row As DataRow In rs
                    ExibirNumDocto = True
                Next

                rs = dsConfigExtrato.Tables(0).Select("Campo_exc = 7")
                For Each row As DataRow In rs
                    ExibirVlrInicialStatus = True
                Next

                rs = dsConfigExtrato.Tables(0).Select("Campo_exc = 13")
                For Each row As DataRow In rs
                    ExibirOutrosRestituidos = True
                Next

                rs = dsConfigExtrato.Tables(0).Select("Campo_exc = 26")
                For Each row As DataRow In rs
                    ExibirDescontoAntecipacao = True
                Next

                rs = dsConfigExtrato.Tables(0).Select("Campo_exc = 27")
                For Each row As DataRow In rs
                    ExibirSaldoAPagar = True
                Next

                rs = dsConfigExtrato.Tables(0).Select("Campo_exc = 29")
                For Each row As DataRow In rs
                    ExibirCorrecao = True
                Next

                rs = dsConfigExtrato.Tables(0).Select("Campo_exc = 30")
                For Each row As DataRow In rs
                    ExibirJurosParcela = True
                Next

                ' Code 31 feeds ComSaldoDeposito, which is passed as ocultarPago.
                rs = dsConfigExtrato.Tables(0).Select("Campo_exc = 31")
                For Each row As DataRow In rs
                    ComSaldoDeposito = True
                Next

                parcelasPassiveisExibir = gerenciadorVenda.ConsultarListaParcelasDesconsideradasExtratoCliente(1)

                ' Same positional mapping as the V2 call, except code 31 goes in as
                ' ComSaldoDeposito, request.dataCalculo keeps its time part, and portfolio parcels
                ' are never disregarded.
                ds_Extrato = ConsultarDadosDemonstrativoPagtoCliente(request.empresa, request.obra, request.numVenda, parcelasPassiveisExibir, request.tipoOrdenacao, ExibirNumDocto, ExibirVlrInicialStatus, ExibirOutrosRestituidos, request.valorAntecipado,
                                                           ExibirSaldoAPagar, ExibirDescontoAntecipacao, request.dataCalculo, ExibirCorrecao, ComSaldoDeposito, False)

                ' When there are no parcel rows, the report is not run and b64 stays empty, so the
                ' endpoint returns 200 with an empty string.
                If ds_Extrato.Tables.Count > 0 AndAlso ds_Extrato.Tables("Parcelas").Rows.Count > 0 Then
                    If ds_Extrato.Tables("Parcelas").DefaultView.Count > 0 Then
                        ' Parcelas was materialised in sorted order, so its unsorted DefaultView
                        ' feeds the report in the requested order.
                        rpt.DataSource = ds_Extrato.Tables("Parcelas").DefaultView
                        rpt.dtUnidade = ds_Extrato.Tables("ItensRecebidas")
                        rpt.dtCabecalho = ds_Extrato.Tables("Cabecalho")
                        rpt.DtTitular = ds_Extrato.Tables("Titular")
                        rpt.Usuario = AutenticadorHandler.UsuarioAutenticado
                        rpt.destacarCustas = ExibirJurosParcela
                        rpt.dataCalculo = request.dataCalculo
                        rpt.residuoVaiComporValorTotal = request.residuoIraComporValorTotal
                        ' Page settings must be set before Run, because Run generates the pages
                        ' that Export then writes; the layout is A4 portrait with the given
                        ' margins and paper width.
                        With rpt
                            .Document.Printer.PrinterName = ""
                            .PageSettings.Margins.Left = 0.1
                            .PageSettings.Margins.Top = 0.2
                            .PageSettings.Margins.Right = 0
                            .PageSettings.Margins.Bottom = 0.9
                            .PageSettings.PaperWidth = 8.1
                            .PageSettings.Orientation = GrapeCity.ActiveReports.Document.Section.PageOrientation.Portrait
                            .PageSettings.PaperKind = System.Drawing.Printing.PaperKind.A4
                            .Run()
                        End With
                        ' The PDF is written into the memory stream and its full contents are
                        ' converted to base64.
                        exportadorPdf.Export(rpt.Document, ms)
                        b64 = System.Convert.ToBase64String(ms.ToArray)
                    End If
                End If

                Return Ok(b64)

            Catch ex As Exception
                Return ResponseHandler.ServerError(ex, "")
            End Try
        End Function

        ''' <summary>
        ''' Returns the statement DataSet as JSON for a sale using the request's own flags, after
        ''' checking the tipos_parc format and, when the general setting requires it, a pending
        ''' renegotiation. Unlike the other endpoints, failures are thrown as a new Exception whose
        ''' message carries the serialized request and the original message, instead of being
        ''' returned through ResponseHandler.
        ''' </summary>
        <Route("ConsultarDadosDemonstrativoPagtoCliente")>
        <Integracao>
        <SwaggerResponse(HttpStatusCode.OK, "Requisição realizada com sucesso.", GetType(String))>
        <SwaggerResponse(HttpStatusCode.InternalServerError, "Ocorreu um erro ao processar sua requisição.", GetType(ResponseHandler))>
        Public Function ConsultarDadosDemonstrativoPagtoCliente(request As ConsultarDadosDemonstrativoPagtoClienteRequest) As IHttpActionResult
            Dim ComSaldoDeposito As Boolean
            Dim gerenciadorVenda As GerVenda = New GerVenda()
            Dim venPend As New GerVenda.VendaPendente()
            Dim parmsVendaHistPendente As New DTOParmsVendaHistPendente()
            Dim gerConfUau As New GerConfiguracoesUAU

            Try
                parmsVendaHistPendente.Empresa = request.empresa
                parmsVendaHistPendente.Obra = request.obra
                parmsVendaHistPendente.NumeroVenda = request.num_venda
                parmsVendaHistPendente.TipoValidacao = EnTipoValidacao.RenegotiateContract

                ' tipos_parc is checked first so a malformed exclusion list is rejected before any
                ' database work.
                If Not ParametroTipoParcelaValido(request.tipos_parc) Then
                    Return ResponseHandler.BadRequest($"Para usar os parâmetro de tipos de parcelas que não serão mostradas [tipos_parc], deverá separar os tipos por aspas simples [{Chr(39)}].", "")
                End If

                If LCase(gerConfUau.ConsultarConfigGerais("ConfGeral", "WRestringirRelatVendaManutencao", "-1")).Equals("sim") Then
                    If gerenciadorVenda.VendaHistPendente(parmsVendaHistPendente).Pendente Then
                        Return ResponseHandler.BadRequest($"Não foi possível consultar o demonstrativo de pagamento da venda {parmsVendaHistPendente.NumeroVenda} na empresa {parmsVendaHistPendente.Empresa} e obra {parmsVendaHistPendente.Obra} pois esta possui renegociação pendente.", "")
                    End If
                End If

                ' Request flags are forwarded in the helper's parameter order, with False for
                ' desconsiderarParcelasVendaCarteira.
                Dim ds As DataSet = ConsultarDadosDemonstrativoPagtoCliente(request.empresa, request.obra, request.num_venda, request.tipos_parc, request.tipo_ordenacao, request.mostrara_pagas,
                                   request.princ_juros, request.descontopor_adiantamento, request.valor_antecipado, request.nome_fantasia,
                                   request.ocultapref_custas, request.dataCalculo, request.exibirDataDeposito, ComSaldoDeposito, False)

                ' Tables(0) is the parcels table because the helper adds it first; a sale with no
                ' parcels gets 400 even if the header or items have rows.
                If ds.Tables.Count < 1 OrElse ds.Tables(0).Rows.Count < 1 Then
                    Return ResponseHandler.BadRequest($"Não existe parcelas da venda {parmsVendaHistPendente.NumeroVenda} na empresa {parmsVendaHistPendente.Empresa} e obra {parmsVendaHistPendente.Obra}.", "")
                End If

                Return Utilitarios.RetornaDataSetJson(ds)

            Catch ex As Exception
                Throw New Exception("Error. Params: " & Newtonsoft.Json.JsonConvert.SerializeObject(request) & " --- " & ex.Message)
            End Try
        End Function

        ''' <summary>
        ''' Wraps the Friend overload of the same name and returns the balance as the 200 body.
        ''' </summary>
        <Route("ConsultarSaldoCessoesDireitoAnteriores")>
        <Integracao>
        <SwaggerResponse(HttpStatusCode.OK, "Requisição realizada com sucesso.", GetType(String))>
        <SwaggerResponse(HttpStatusCode.InternalServerError, "Ocorreu um erro ao processar sua requisição.", GetType(ResponseHandler))>
        Public Function ConsultarSaldoCessoesDireitoAnteriores(request As ConsultarSaldoCessoesDireitoAnterioresRequest) As IHttpActionResult
            Try
                Return Ok(ConsultarSaldoCessoesDireitoAnteriores(request.empresa, request.obra, request.num_venda))
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex, "")
            End Try
        End Function

    End Class
End Namespace
