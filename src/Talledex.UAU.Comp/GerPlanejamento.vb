''' <summary>
''' Reads the planning of a work: planned services (PlanTotal, PlanServ by month) and the inputs
''' planned for them (CompIns by month, Insumos of the work).
''' </summary>
<ComClass()>
Public Class GerPlanejamento

    ''' <summary>
    ''' Reads a worksheet of an .xlsx file into a disconnected recordset without the Excel driver
    ''' (EPPlus). The sheet is nomePlanilha when given, else the indicePlanilha-th, counted from 1.
    ''' The first linhasIgnoradas used rows are skipped; the next one names the fields, unless
    ''' semCabecalho, when the fields are F1, F2, ... as the driver names them and that row is data.
    ''' A header cell that is empty or repeated is named the same way. Every field is text: the
    ''' cell's value, or with lerComoTexto its displayed text. Rows with no value are left out.
    ''' campos "*" keeps every column, else a comma list of them; filtro and ordem become the
    ''' recordset's Filter and Sort.
    ''' </summary>
    Public Function CarregarRsExcelSemDriverEx(ByVal caminho As String, Optional ByVal nomePlanilha As String = "", Optional ByVal campos As String = "*",
                                               Optional ByVal filtro As String = "", Optional ByVal indicePlanilha As Integer = 1, Optional ByVal ordem As String = "",
                                               Optional ByVal linhasIgnoradas As Integer = 0, Optional ByVal semCabecalho As Boolean = False,
                                               Optional ByVal lerComoTexto As Boolean = False) As UAUADODB.Recordset
        Dim tabela As New DataTable

        Using pacote As New OfficeOpenXml.ExcelPackage(New IO.FileInfo(caminho))
            Dim planilha As OfficeOpenXml.ExcelWorksheet = If(String.IsNullOrEmpty(nomePlanilha), pacote.Workbook.Worksheets(indicePlanilha), pacote.Workbook.Worksheets(nomePlanilha))

            If planilha IsNot Nothing AndAlso planilha.Dimension IsNot Nothing Then
                Dim linhaInicial As Integer = planilha.Dimension.Start.Row + linhasIgnoradas
                Dim ultimaColuna As Integer = planilha.Dimension.End.Column

                For coluna As Integer = 1 To ultimaColuna
                    Dim nome As String = If(semCabecalho, "", planilha.Cells(linhaInicial, coluna).Text.Trim())
                    If nome = "" OrElse tabela.Columns.Contains(nome) Then nome = "F" & coluna
                    tabela.Columns.Add(nome, GetType(String))
                Next
                If Not semCabecalho Then linhaInicial += 1

                For linha As Integer = linhaInicial To planilha.Dimension.End.Row
                    Dim registro As DataRow = tabela.NewRow()
                    Dim temValor As Boolean = False
                    For coluna As Integer = 1 To ultimaColuna
                        Dim celula As OfficeOpenXml.ExcelRange = planilha.Cells(linha, coluna)
                        Dim valor As String = If(lerComoTexto, celula.Text, If(celula.Value Is Nothing, "", celula.Value.ToString()))
                        If valor <> "" Then
                            registro(coluna - 1) = valor
                            temValor = True
                        End If
                    Next
                    If temValor Then tabela.Rows.Add(registro)
                Next
            End If
        End Using

        Dim rs As UAUADODB.Recordset
        If String.IsNullOrEmpty(campos) OrElse campos.Trim() = "*" Then
            rs = MetodosGerais.ConverterDataTableToRecordset(tabela)
        Else
            rs = MetodosGerais.ConverterDataTableToRecordset(tabela, campos.Split(","c).Select(Function(c) c.Trim()).ToList())
        End If

        If Not String.IsNullOrEmpty(filtro) Then rs.Filter = filtro
        If Not String.IsNullOrEmpty(ordem) Then rs.Sort = ordem
        If rs.RecordCount > 0 Then rs.MoveFirst()
        Return rs
    End Function

    ''' <summary>
    ''' The input of the work, or Nothing when the work has no such input. G1G2_ins tells the
    ''' kind of the input.
    ''' </summary>
    Public Function ConsultarTipoSi(ByVal empresa As Integer, ByVal obra As String, ByVal insumo As String) As Repositorio.InsumosInfo
        Dim oInsumos As New Repositorio.Insumos
        Try
            oInsumos.LoadByPrimaryKey(insumo, CShort(empresa), obra)
            If oInsumos.RowCount = 0 Then Return Nothing
            Return oInsumos.GetInfoData()
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' The input of the work loaded by its key (Cod_ins, Empresa_ins, Obra_ins); no row when the
    ''' work has no such input.
    ''' </summary>
    Public Function ConsultarInsumosPorChave(ByVal empresa As Integer, ByVal obra As String, ByVal insumo As String) As Repositorio.Insumos
        Dim oInsumos As New Repositorio.Insumos
        Try
            oInsumos.LoadByPrimaryKey(insumo, CShort(empresa), obra)
            Return oInsumos
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Every CompIns row of the work that plans the input in the month, whatever its service,
    ''' item, product and contract.
    ''' </summary>
    Public Function ConsultarCompInsPorInsumoEMes(ByVal empresa As Integer, ByVal obra As String, ByVal mes As Date, ByVal insumo As String) As Repositorio.CompIns
        Dim oCompIns As New Repositorio.CompIns
        Try
            With oCompIns.Where
                .Empresa_cins.Value = empresa
                .Obra_cins.Value = obra
                .Mes_cins.Value = mes
                .Ins_cins.Value = insumo
            End With
            oCompIns.Query.Load("AND")
            Return oCompIns
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' The CompIns row of the planned input, loaded by its key; no row when it is not planned.
    ''' </summary>
    Public Function ConsultarCompIns(ByVal empresa As Integer, ByVal obra As String, ByVal mes As Date, ByVal servico As String, ByVal item As String,
                                     ByVal contrato As Integer, ByVal produto As Integer, ByVal insumo As String) As Repositorio.CompIns
        Dim oCompIns As New Repositorio.CompIns
        Try
            oCompIns.LoadByPrimaryKey(servico, contrato, CShort(empresa), insumo, item, mes, obra, produto)
            Return oCompIns
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' The CompIns row of the planned input by its key; with somenteComCoeficiente only when its
    ''' coefficient is above zero. No row otherwise.
    ''' </summary>
    Public Function ConsultarCompinsPorChave(ByVal empresa As Integer, ByVal obra As String, ByVal mes As Date, ByVal servico As String, ByVal item As String,
                                             ByVal contrato As Integer, ByVal produto As Integer, ByVal insumo As String,
                                             ByVal somenteComCoeficiente As Boolean) As Repositorio.CompIns
        Dim oCompIns As New Repositorio.CompIns
        Try
            With oCompIns.Where
                .Empresa_cins.Value = empresa
                .Obra_cins.Value = obra
                .Mes_cins.Value = mes
                .Comp_cins.Value = servico
                .Item_cins.Value = item
                .Contrato_cins.Value = contrato
                .Prod_cins.Value = produto
                .Ins_cins.Value = insumo
                If somenteComCoeficiente Then
                    .Coef_cins.Value = 0
                    .Coef_cins.Operator = WhereParameter.Operand.GreaterThan
                End If
            End With
            oCompIns.Query.Load("AND")
            Return oCompIns
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' The planned product of the work for the contract (PlanProd); no row when there is none.
    ''' </summary>
    Public Function ConsultarPlanProd(ByVal empresa As Integer, ByVal obra As String, ByVal produto As Integer, ByVal contrato As Integer) As Repositorio.PlanProd
        Dim oPlanProd As New Repositorio.PlanProd
        Try
            With oPlanProd.Where
                .Empresa_ppl.Value = empresa
                .Obra_ppl.Value = obra
                .Prod_ppl.Value = produto
                .Contrato_ppl.Value = contrato
            End With
            oPlanProd.Query.Load("AND")
            Return oPlanProd
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' The planned service of the month (PlanServ), loaded by its key; no row when there is none.
    ''' </summary>
    Public Function ConsultarPlanServPorChave(ByVal empresa As Integer, ByVal obra As String, ByVal contrato As Integer, ByVal produto As Integer,
                                              ByVal item As String, ByVal mes As Date, ByVal servico As String) As Repositorio.PlanServ
        Dim oPlanServ As New Repositorio.PlanServ
        Try
            oPlanServ.LoadByPrimaryKey(contrato, CShort(empresa), item, mes, obra, produto, servico)
            Return oPlanServ
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' The planned products (PlanProd) of the work for the contract whose period (Dini_ppl to
    ''' Dfim_ppl) holds the month; no row when none does.
    ''' </summary>
    Public Function ConsultarPlanProdPorPeriodo(ByVal empresa As Integer, ByVal obra As String, ByVal produto As Integer, ByVal contrato As Integer,
                                                ByVal mes As Date) As Repositorio.PlanProd
        Dim oPlanProd As New Repositorio.PlanProd
        Try
            With oPlanProd.Where
                .Empresa_ppl.Value = empresa
                .Obra_ppl.Value = obra
                .Prod_ppl.Value = produto
                .Contrato_ppl.Value = contrato
                .Dini_ppl.Value = mes
                .Dini_ppl.Operator = WhereParameter.Operand.LessThanOrEqual
                .Dfim_ppl.Value = mes
                .Dfim_ppl.Operator = WhereParameter.Operand.GreaterThanOrEqual
            End With
            oPlanProd.Query.Load("AND")
            Return oPlanProd
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Every planned service (PlanServ) of the work, all months.
    ''' </summary>
    Public Function ConsultarPlanServPorEmpresaEObra(ByVal empresa As Integer, ByVal obra As String) As Repositorio.PlanServ
        Dim oPlanServ As New Repositorio.PlanServ
        Try
            With oPlanServ.Where
                .Empresa_pls.Value = empresa
                .Obra_pls.Value = obra
            End With
            oPlanServ.Query.Load("AND")
            Return oPlanServ
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' The planned services (PlanServ) of the work in the month.
    ''' </summary>
    Public Function ConsultarPlanServPorEmpresaObraMes(ByVal empresa As Integer, ByVal obra As String, ByVal mes As Date) As Repositorio.PlanServ
        Dim oPlanServ As New Repositorio.PlanServ
        Try
            With oPlanServ.Where
                .Empresa_pls.Value = empresa
                .Obra_pls.Value = obra
                .Mes_pls.Value = mes
            End With
            oPlanServ.Query.Load("AND")
            Return oPlanServ
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' The planned services (PlanServ) of the product and contract of the work; an empty month
    ''' takes every month.
    ''' </summary>
    Public Function ConsultarPlanServPorEmpresaObraProduto(ByVal empresa As Integer, ByVal obra As String, ByVal produto As Integer, ByVal contrato As Integer,
                                                           ByVal mes As String) As Repositorio.PlanServ
        Dim oPlanServ As New Repositorio.PlanServ
        Try
            With oPlanServ.Where
                .Empresa_pls.Value = empresa
                .Obra_pls.Value = obra
                .Prod_pls.Value = produto
                .Contrato_pls.Value = contrato
                If Not String.IsNullOrEmpty(mes) Then .Mes_pls.Value = CDate(mes)
            End With
            oPlanServ.Query.Load("AND")
            Return oPlanServ
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' The planned inputs (CompIns) of the product and contract of the work in the month, each with
    ''' the kind and charge flag of the input (Insumos.Tipo_ins, Encargo_ins), the quantity of its
    ''' service in the month (PlanServ.Qdade_pls) and the equivalent product of the service
    ''' (PlanTotal.ProdEq_plt).
    ''' </summary>
    Public Function ConsultarCompinsPorEmpresaObraProduto(ByVal empresa As Integer, ByVal obra As String, ByVal produto As Integer, ByVal contrato As Integer,
                                                          ByVal mes As String) As Repositorio.CompIns
        Dim oCompIns As New Repositorio.CompIns
        Dim parametros As New System.Collections.Specialized.ListDictionary
        Dim strSQL As New System.Text.StringBuilder
        Try
            With parametros
                .Add(Repositorio.CompIns.Parameters.Empresa_cins, empresa)
                .Add(Repositorio.CompIns.Parameters.Obra_cins, obra)
                .Add(Repositorio.CompIns.Parameters.Prod_cins, produto)
                .Add(Repositorio.CompIns.Parameters.Contrato_cins, contrato)
                .Add(Repositorio.CompIns.Parameters.Mes_cins, CDate(mes))
            End With
            With strSQL
                .Append("SELECT CompIns.*, Insumos.Tipo_ins, Insumos.Encargo_ins, PlanServ.Qdade_pls, PlanTotal.ProdEq_plt ")
                .Append("FROM CompIns ")
                .Append("INNER JOIN Insumos ON Empresa_ins = Empresa_cins AND Obra_ins = Obra_cins AND Cod_ins = Ins_cins ")
                .Append("INNER JOIN PlanServ ON Empresa_pls = Empresa_cins AND Obra_pls = Obra_cins AND Prod_pls = Prod_cins AND Contrato_pls = Contrato_cins ")
                .Append("AND Item_pls = Item_cins AND Serv_pls = Comp_cins AND Mes_pls = Mes_cins ")
                .Append("INNER JOIN PlanTotal ON Empresa_plt = Empresa_cins AND Obra_plt = Obra_cins AND Prod_plt = Prod_cins AND Contrato_plt = Contrato_cins ")
                .Append("AND Item_plt = Item_cins AND Serv_plt = Comp_cins ")
                .AppendFormat("WHERE Empresa_cins = {0} AND Obra_cins = {1} ", Repositorio.CompIns.Parameters.Empresa_cins.Name, Repositorio.CompIns.Parameters.Obra_cins.Name)
                .AppendFormat("AND Prod_cins = {0} AND Contrato_cins = {1} ", Repositorio.CompIns.Parameters.Prod_cins.Name, Repositorio.CompIns.Parameters.Contrato_cins.Name)
                .AppendFormat("AND Mes_cins = {0}", Repositorio.CompIns.Parameters.Mes_cins.Name)
            End With
            oCompIns.LoadFromSql(strSQL.ToString, parametros)
            Return oCompIns
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' The input of the work in the month, loaded by the InsumoMes key (CodIns_insm, Empresa_insm,
    ''' Mes_insm, Obra_insm); no row when the input is not planned in that month.
    ''' </summary>
    Public Function ConsultarInsumoMesPorChave(ByVal empresa As Integer, ByVal obra As String, ByVal insumo As String, ByVal mes As Date) As Repositorio.InsumoMes
        Dim oInsumoMes As New Repositorio.InsumoMes
        Try
            oInsumoMes.LoadByPrimaryKey(insumo, CShort(empresa), mes, obra)
            Return oInsumoMes
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' The planned inputs (CompIns keys: Empresa_cins, Obra_cins, Prod_cins, Contrato_cins, Item_cins,
    ''' Comp_cins, Ins_cins, Mes_cins) that the SI items of the payment process draw on, once each.
    ''' The fourth argument (0 from every caller) does not filter.
    ''' </summary>
    Public Function EncontraDadosVwDesembolsoProcesso(ByVal empresa As Integer, ByVal obra As String, ByVal processo As Integer, ByVal tipo As Integer) As UAUADODB.Recordset
        Dim oCompIns As New Repositorio.CompIns
        Dim parametros As New System.Collections.Specialized.ListDictionary
        Dim strSQL As New System.Text.StringBuilder
        Try
            With parametros
                .Add(Repositorio.ItemProcSI.Parameters.Empresa_itsi, empresa)
                .Add(Repositorio.ItemProcSI.Parameters.Obra_itsi, obra)
                .Add(Repositorio.ItemProcSI.Parameters.NumProc_itsi, processo)
            End With
            With strSQL
                .Append("SELECT DISTINCT Empresa_cins, Obra_cins, Prod_cins, Contrato_cins, Item_cins, Comp_cins, Ins_cins, Mes_cins ")
                .Append("FROM ItemProcSI INNER JOIN CompIns ")
                .Append("ON Empresa_cins = Empresa_itsi AND Obra_cins = Obra_itsi AND Prod_cins = Prod_itsi AND Contrato_cins = Contrato_itsi ")
                .Append("AND Item_cins = Item_itsi AND Comp_cins = Comp_itsi AND Ins_cins = InsumoPL_itsi AND Mes_cins = PLMes_itsi ")
                .AppendFormat("WHERE Empresa_itsi = {0} AND Obra_itsi = {1} ", Repositorio.ItemProcSI.Parameters.Empresa_itsi.Name, Repositorio.ItemProcSI.Parameters.Obra_itsi.Name)
                .AppendFormat("AND NumProc_itsi = {0} ", Repositorio.ItemProcSI.Parameters.NumProc_itsi.Name)
                .Append("ORDER BY Mes_cins")
            End With
            Return oCompIns.LoadSqlRecordset(strSQL.ToString, parametros)
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' CompIns rows of the work for the month compared by operadorMes. A product or contract of 0
    ''' and an empty item, service or input are not filtered. With somentePreco (somenteCoeficiente)
    ''' only rows with a price (coefficient) above zero count. The rows come nearest month first:
    ''' latest first for LessThan and LessThanOrEqual, earliest first otherwise.
    ''' </summary>
    Public Function ConsultarCoefPrecoCompIns(ByVal empresa As Integer, ByVal obra As String, ByVal produto As Integer, ByVal contrato As Integer,
                                              ByVal item As String, ByVal servico As String, ByVal insumo As String, ByVal mes As Date,
                                              ByVal operadorMes As WhereParameter.Operand, ByVal somentePreco As Boolean, ByVal somenteCoeficiente As Boolean) As Repositorio.CompIns
        Dim oCompIns As New Repositorio.CompIns
        Try
            With oCompIns.Where
                .Empresa_cins.Value = empresa
                .Obra_cins.Value = obra
                If produto <> 0 Then .Prod_cins.Value = produto
                If contrato <> 0 Then .Contrato_cins.Value = contrato
                If item <> "" Then .Item_cins.Value = item
                If servico <> "" Then .Comp_cins.Value = servico
                If insumo <> "" Then .Ins_cins.Value = insumo
                .Mes_cins.Value = mes
                .Mes_cins.Operator = operadorMes
                If somentePreco Then
                    .Preco_cins.Value = 0
                    .Preco_cins.Operator = WhereParameter.Operand.GreaterThan
                End If
                If somenteCoeficiente Then
                    .Coef_cins.Value = 0
                    .Coef_cins.Operator = WhereParameter.Operand.GreaterThan
                End If
            End With
            oCompIns.Query.AddOrderBy(Repositorio.CompIns.ColumnNames.Mes_cins, DirecaoMaisProxima(operadorMes))
            oCompIns.Query.Load("AND")
            Return oCompIns
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' The pending SI rows (SiPend) of the work, nearest month first. A contract or product of -9 and
    ''' an empty item, service, input or month are not filtered; the month is compared by operadorMes.
    ''' g1g2 1 or 2 keeps the inputs of that kind (Insumos.G1G2_ins), 3 keeps all. The other
    ''' arguments are taken in the callers' order and do not filter.
    ''' </summary>
    Public Function ConsultarSiPend(ByVal empresa As Integer, ByVal obra As String, ByVal contrato As Integer, ByVal produto As Integer,
                                    ByVal item As String, ByVal mes As String, ByVal servico As String, ByVal insumo As String,
                                    ByVal tipoUtilizacao As Byte, ByVal tipoValor As String, ByVal g1g2 As Byte, ByVal tipoConsulta As Integer,
                                    ByVal opcao1 As Boolean, ByVal opcao2 As Boolean,
                                    Optional ByVal operadorMes As WhereParameter.Operand = WhereParameter.Operand.Equal,
                                    Optional ByVal texto1 As String = "", Optional ByVal numero1 As Integer = 0,
                                    Optional ByVal opcao3 As Boolean = False, Optional ByVal texto2 As String = "") As UAUADODB.Recordset
        Dim oSiPend As New Repositorio.SiPend
        Dim parametros As New System.Collections.Specialized.ListDictionary
        Dim strSQL As New System.Text.StringBuilder
        Try
            parametros.Add(Repositorio.SiPend.Parameters.Empresa_si, empresa)
            parametros.Add(Repositorio.SiPend.Parameters.Obra_si, obra)
            With strSQL
                .Append("SELECT SiPend.* FROM SiPend ")
                .AppendFormat("WHERE Empresa_si = {0} AND Obra_si = {1} ", Repositorio.SiPend.Parameters.Empresa_si.Name, Repositorio.SiPend.Parameters.Obra_si.Name)
                If contrato <> -9 Then
                    parametros.Add(Repositorio.SiPend.Parameters.Contrato_si, contrato)
                    .AppendFormat("AND Contrato_si = {0} ", Repositorio.SiPend.Parameters.Contrato_si.Name)
                End If
                If produto <> -9 Then
                    parametros.Add(Repositorio.SiPend.Parameters.Prod_si, produto)
                    .AppendFormat("AND Prod_si = {0} ", Repositorio.SiPend.Parameters.Prod_si.Name)
                End If
                If If(item, "") <> "" Then
                    parametros.Add(Repositorio.SiPend.Parameters.Item_si, item)
                    .AppendFormat("AND Item_si = {0} ", Repositorio.SiPend.Parameters.Item_si.Name)
                End If
                If If(servico, "") <> "" Then
                    parametros.Add(Repositorio.SiPend.Parameters.Comp_si, servico)
                    .AppendFormat("AND Comp_si = {0} ", Repositorio.SiPend.Parameters.Comp_si.Name)
                End If
                If If(insumo, "") <> "" Then
                    parametros.Add(Repositorio.SiPend.Parameters.Ins_si, insumo)
                    .AppendFormat("AND Ins_si = {0} ", Repositorio.SiPend.Parameters.Ins_si.Name)
                End If
                If Trim(If(mes, "")) <> "" Then
                    parametros.Add(Repositorio.SiPend.Parameters.PlMes_si, CDate(mes))
                    .AppendFormat("AND PlMes_si {0} {1} ", OperadorSql(operadorMes), Repositorio.SiPend.Parameters.PlMes_si.Name)
                End If
                If g1g2 = 1 OrElse g1g2 = 2 Then
                    Dim prmG1G2 As UAUADODB.Parameter = UAUADODBUtil.CriaADODBAParameter("@G1G2_ins", SqlDbType.TinyInt, 0)
                    parametros.Add(prmG1G2, g1g2)
                    .Append("AND EXISTS(SELECT NULL FROM Insumos WHERE Empresa_ins = Empresa_si AND Obra_ins = Obra_si AND Cod_ins = Ins_si ")
                    .AppendFormat("AND G1G2_ins = {0}) ", prmG1G2.Name)
                End If
                .Append("ORDER BY PlMes_si")
            End With
            Return oSiPend.LoadSqlRecordset(strSQL.ToString, parametros)
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' The pending SI of the work in the month as ConsultarSiPendComDescricaoItem reads it (campos is
    ''' the select list), searched by the code (Comp_si, Ins_si) or the description (PlanTotal.Descr_plt,
    ''' Insumos.Descr_ins) of the service and the input: each text that is not empty must occur in
    ''' its column. g1g2 1 or 2 keeps the inputs of that kind. The last argument does not filter.
    ''' </summary>
    Public Function ConsultarSiPend(ByVal empresa As Integer, ByVal obra As String, ByVal mes As Date, ByVal servicoCodigo As String,
                                    ByVal servicoDescricao As String, ByVal insumoCodigo As String, ByVal insumoDescricao As String,
                                    ByVal g1g2 As Byte, ByVal campos As String, ByVal numero1 As Integer) As UAUADODB.Recordset
        Dim oSiPend As New Repositorio.SiPend
        Dim parametros As New System.Collections.Specialized.ListDictionary
        Dim strSQL As New System.Text.StringBuilder
        Try
            Dim meses As String = "'" & mes.ToString("MM/dd/yyyy", Globalization.CultureInfo.InvariantCulture) & "'"
            strSQL.Append(MontarConsultaSiPendComDescricao(empresa, obra, campos, meses, "=", "", g1g2, "", False, parametros))
            Dim filtros As String(,) = {{"Comp_si", servicoCodigo}, {"PlanTotal.Descr_plt", servicoDescricao}, {"Ins_si", insumoCodigo}, {"Insumos.Descr_ins", insumoDescricao}}
            For i As Integer = 0 To filtros.GetUpperBound(0)
                If If(filtros(i, 1), "") = "" Then Continue For
                Dim prmFiltro As UAUADODB.Parameter = UAUADODBUtil.CriaADODBAParameter("@Filtro" & i, SqlDbType.VarChar, 255)
                parametros.Add(prmFiltro, "%" & filtros(i, 1).Trim() & "%")
                strSQL.AppendFormat("AND {0} LIKE {1} ", filtros(i, 0), prmFiltro.Name)
            Next
            strSQL.Append(MontarGroupBy(campos))
            Return oSiPend.LoadSqlRecordset(strSQL.ToString, parametros)
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' The pending SI of the planned input for the month compared by operadorMes: the quantity
    ''' (Qdade_si) for an input of kind 1, the value (Qdade_si * Preco_si) otherwise; 0 when there is
    ''' none. tipoValor and the optional arguments but operadorMes are taken in the callers' order
    ''' and do not change the sum.
    ''' </summary>
    Public Function ConsultarValSiPendPorInsumo(ByVal empresa As Integer, ByVal obra As String, ByVal mes As String, ByVal servico As String,
                                                ByVal insumo As String, ByVal item As String, ByVal contrato As Integer, ByVal produto As Integer,
                                                ByVal g1g2 As Byte, ByVal tipoValor As String, Optional ByVal numero1 As Integer = 0,
                                                Optional ByVal operadorMes As WhereParameter.Operand = WhereParameter.Operand.Equal,
                                                Optional ByVal numero2 As Integer = 0, Optional ByVal opcao1 As Boolean = False) As Double
        Dim oSiPend As New Repositorio.SiPend
        Dim parametros As New System.Collections.Specialized.ListDictionary
        Dim strSQL As New System.Text.StringBuilder
        Try
            With parametros
                .Add(Repositorio.SiPend.Parameters.Empresa_si, empresa)
                .Add(Repositorio.SiPend.Parameters.Obra_si, obra)
                .Add(Repositorio.SiPend.Parameters.Prod_si, produto)
                .Add(Repositorio.SiPend.Parameters.Contrato_si, contrato)
                .Add(Repositorio.SiPend.Parameters.Item_si, item)
                .Add(Repositorio.SiPend.Parameters.Comp_si, servico)
                .Add(Repositorio.SiPend.Parameters.Ins_si, insumo)
                .Add(Repositorio.SiPend.Parameters.PlMes_si, CDate(mes))
            End With
            With strSQL
                If g1g2 = Enumeradores.TipoControleInsumo.Quantidade Then
                    .Append("SELECT ISNULL(SUM(Qdade_si), 0) AS TotalSi FROM SiPend ")
                Else
                    .Append("SELECT ISNULL(SUM(Qdade_si * Preco_si), 0) AS TotalSi FROM SiPend ")
                End If
                .AppendFormat("WHERE Empresa_si = {0} AND Obra_si = {1} ", Repositorio.SiPend.Parameters.Empresa_si.Name, Repositorio.SiPend.Parameters.Obra_si.Name)
                .AppendFormat("AND Prod_si = {0} AND Contrato_si = {1} ", Repositorio.SiPend.Parameters.Prod_si.Name, Repositorio.SiPend.Parameters.Contrato_si.Name)
                .AppendFormat("AND Item_si = {0} AND Comp_si = {1} ", Repositorio.SiPend.Parameters.Item_si.Name, Repositorio.SiPend.Parameters.Comp_si.Name)
                .AppendFormat("AND Ins_si = {0} ", Repositorio.SiPend.Parameters.Ins_si.Name)
                .AppendFormat("AND PlMes_si {0} {1}", OperadorSql(operadorMes), Repositorio.SiPend.Parameters.PlMes_si.Name)
            End With
            oSiPend.LoadFromSql(strSQL.ToString, parametros)
            If oSiPend.RowCount = 0 Then Return 0
            Return CDbl(oSiPend.GetColumn("TotalSi"))
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' True when the pending SI of the planned input in the month (ConsultarValSiPendPorInsumo, by
    ''' the kind of the input) covers quantidade. Otherwise mensagem tells what is missing and the
    ''' result is False. quantidadeDisponivel gets the pending SI, quantidadeDisponivelArred the same
    ''' rounded to the configured quantity decimals (WQtdeCasasDec). The arguments between mensagem
    ''' and quantidadeDisponivelArred and utilizaFisico are taken in the callers' order and do not
    ''' change the check.
    ''' </summary>
    Public Function VerificarPlPendente(ByVal empresa As Integer, ByVal obra As String, ByVal mes As String, ByVal servico As String,
                                        ByVal insumo As String, ByVal item As String, ByVal contrato As Integer, ByVal produto As Integer,
                                        ByVal quantidade As Double, ByRef mensagem As String, Optional ByVal opcao1 As Boolean = False,
                                        Optional ByVal vinculo As SiPendente.VinculoSiPedido = Nothing,
                                        Optional ByRef quantidadeDisponivelArred As Double = 0, Optional ByVal utilizaFisico As Boolean = False,
                                        Optional ByRef quantidadeDisponivel As Double = 0) As Boolean
        Try
            Dim oInsumo As Repositorio.InsumosInfo = ConsultarTipoSi(empresa, obra, insumo)
            Dim g1g2 As Byte = If(oInsumo Is Nothing, CByte(1), CByte(oInsumo.G1G2_ins))
            Dim casas As Integer = 6

            Using oConfig As New GerConfiguracoesUAU
                Dim oConfigGerais As Repositorio.ConfigGerais = oConfig.ConsultarConfigGeraisPorChave("ConfGeral", "WQtdeCasasDec")
                If oConfigGerais.RowCount > 0 AndAlso IsNumeric(oConfigGerais.Valor_cfg) Then casas = CInt(oConfigGerais.Valor_cfg)
            End Using

            quantidadeDisponivel = ConsultarValSiPendPorInsumo(empresa, obra, mes, servico, insumo, item, contrato, produto, g1g2, "E")
            quantidadeDisponivelArred = Math.Round(quantidadeDisponivel, casas, MidpointRounding.AwayFromZero)

            If Math.Round(quantidade, casas, MidpointRounding.AwayFromZero) > quantidadeDisponivelArred Then
                mensagem = String.Format("Planejamento insuficiente para o insumo {0} do serviço {1}, item {2}, no mês {3:MM/yyyy}. Disponível: {4}; necessário: {5}.",
                                         insumo, servico, item, CDate(mes), quantidadeDisponivelArred, Math.Round(quantidade, casas, MidpointRounding.AwayFromZero))
                Return False
            End If

            Return True
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' The freight of the planned input in the month: the links (ItemPedSI) of the input that stand
    ''' on a freight order (the NumPedFrete_ReqComp of a requisition of the work), 0 when there is none.
    ''' </summary>
    Public Function ConsultarValorSIFrete(ByVal empresa As Integer, ByVal obra As String, ByVal produto As Integer, ByVal contrato As Integer,
                                          ByVal item As String, ByVal servico As String, ByVal insumo As String, ByVal mes As Date) As Double
        Dim oItemPedSI As New Repositorio.ItemPedSI
        Dim parametros As New System.Collections.Specialized.ListDictionary
        Dim strSQL As New System.Text.StringBuilder
        Try
            With parametros
                .Add(Repositorio.ItemPedSI.Parameters.Empresa_pedsi, empresa)
                .Add(Repositorio.ItemPedSI.Parameters.Obra_pedsi, obra)
                .Add(Repositorio.ItemPedSI.Parameters.Produto_pedsi, produto)
                .Add(Repositorio.ItemPedSI.Parameters.Contrato_pedsi, contrato)
                .Add(Repositorio.ItemPedSI.Parameters.Item_pedsi, item)
                .Add(Repositorio.ItemPedSI.Parameters.Servico_pedsi, servico)
                .Add(Repositorio.ItemPedSI.Parameters.InsVinc_pedsi, insumo)
                .Add(Repositorio.ItemPedSI.Parameters.PlMes_pedsi, mes)
            End With
            With strSQL
                .Append("SELECT ISNULL(SUM(Qtde_pedsi), 0) AS ValorFrete FROM ItemPedSI ")
                .AppendFormat("WHERE Empresa_pedsi = {0} AND Obra_pedsi = {1} ", Repositorio.ItemPedSI.Parameters.Empresa_pedsi.Name, Repositorio.ItemPedSI.Parameters.Obra_pedsi.Name)
                .AppendFormat("AND Produto_pedsi = {0} AND Contrato_pedsi = {1} ", Repositorio.ItemPedSI.Parameters.Produto_pedsi.Name, Repositorio.ItemPedSI.Parameters.Contrato_pedsi.Name)
                .AppendFormat("AND Item_pedsi = {0} AND Servico_pedsi = {1} ", Repositorio.ItemPedSI.Parameters.Item_pedsi.Name, Repositorio.ItemPedSI.Parameters.Servico_pedsi.Name)
                .AppendFormat("AND InsVinc_pedsi = {0} AND PlMes_pedsi = {1} ", Repositorio.ItemPedSI.Parameters.InsVinc_pedsi.Name, Repositorio.ItemPedSI.Parameters.PlMes_pedsi.Name)
                .Append("AND EXISTS(SELECT NULL FROM RequisicaoCompra WHERE Empresa_ReqComp = Empresa_pedsi AND Obra_ReqComp = Obra_pedsi ")
                .Append("AND NumPedFrete_ReqComp = NumPedido_pedsi)")
            End With
            oItemPedSI.LoadFromSql(strSQL.ToString, parametros)
            If oItemPedSI.RowCount = 0 Then Return 0
            Return CDbl(oItemPedSI.GetColumn("ValorFrete"))
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' The pending SI of the work with the descriptions of its input (Insumos), service (PlanTotal),
    ''' item (PlanTotal1, the item's row with Serv_plt '-1', with comDescricaoItem), product (PlanProd) and client (Pessoas)
    ''' and its CompIns row: campos is the select list, grouped by its plain columns. The month
    ''' (PlMes_si) is compared by operadorMes ("IN", "=", "&gt;=" ...) with meses, the callers' list of
    ''' months. filtroInsumo is matched (LIKE) with the code or the description of the input. g1g2 1 or
    ''' 2 keeps the inputs of that kind; insumo, contratoPl and produtoPl filter when their flag is
    ''' set, itemPl and servicoPl when not empty. The other arguments are taken in the callers' order
    ''' and do not filter.
    ''' </summary>
    Public Function ConsultarSiPendComDescricaoItem(ByVal empresa As Integer, ByVal obra As String, ByVal campos As String, ByVal meses As String,
                                                    ByVal numero1 As Integer, ByVal filtroInsumo As String, ByVal contrato As Integer,
                                                    ByVal comDescricaoItem As Boolean, ByVal operadorMes As String, ByVal g1g2 As Byte,
                                                    ByVal insumo As String, ByVal filtrarInsumo As Boolean, ByVal contratoPl As Integer,
                                                    ByVal opcao2 As Boolean, ByVal filtrarContratoPl As Boolean, ByVal produtoPl As Integer,
                                                    ByVal filtrarProdutoPl As Boolean, ByVal itemPl As String, ByVal servicoPl As String) As UAUADODB.Recordset
        Dim oSiPend As New Repositorio.SiPend
        Dim parametros As New System.Collections.Specialized.ListDictionary
        Dim strSQL As New System.Text.StringBuilder
        Try
            strSQL.Append(MontarConsultaSiPendComDescricao(empresa, obra, campos, meses, operadorMes, filtroInsumo, g1g2, "", comDescricaoItem, parametros))
            With strSQL
                If filtrarInsumo Then
                    parametros.Add(Repositorio.SiPend.Parameters.Ins_si, insumo)
                    .AppendFormat("AND Ins_si = {0} ", Repositorio.SiPend.Parameters.Ins_si.Name)
                End If
                If filtrarContratoPl Then
                    parametros.Add(Repositorio.SiPend.Parameters.Contrato_si, contratoPl)
                    .AppendFormat("AND Contrato_si = {0} ", Repositorio.SiPend.Parameters.Contrato_si.Name)
                End If
                If filtrarProdutoPl Then
                    parametros.Add(Repositorio.SiPend.Parameters.Prod_si, produtoPl)
                    .AppendFormat("AND Prod_si = {0} ", Repositorio.SiPend.Parameters.Prod_si.Name)
                End If
                If If(itemPl, "") <> "" Then
                    parametros.Add(Repositorio.SiPend.Parameters.Item_si, itemPl)
                    .AppendFormat("AND Item_si = {0} ", Repositorio.SiPend.Parameters.Item_si.Name)
                End If
                If If(servicoPl, "") <> "" Then
                    parametros.Add(Repositorio.SiPend.Parameters.Comp_si, servicoPl)
                    .AppendFormat("AND Comp_si = {0} ", Repositorio.SiPend.Parameters.Comp_si.Name)
                End If
                .Append(MontarGroupBy(campos))
            End With
            Return oSiPend.LoadSqlRecordset(strSQL.ToString, parametros)
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' ConsultarSiPendComDescricaoItem for the planned inputs linked to the item of the contract
    ''' (ItensContSi), in the callers' months (IN meses); the rows are in DefaultView.
    ''' </summary>
    Public Function ConsultarSiItemContrato(ByVal empresa As Integer, ByVal obra As String, ByVal meses As String, ByVal filtroInsumo As String,
                                            ByVal contrato As Integer, ByVal itemContrato As Integer, ByVal campos As String,
                                            ByVal opcao1 As Boolean) As Repositorio.SiPend
        Dim oSiPend As New Repositorio.SiPend
        Dim parametros As New System.Collections.Specialized.ListDictionary
        Dim strSQL As New System.Text.StringBuilder
        Try
            With parametros
                .Add(Repositorio.ItensContSi.Parameters.Contrato_ItSi, contrato)
                .Add(Repositorio.ItensContSi.Parameters.Item_ItSi, itemContrato)
            End With
            Dim vinculo As String = String.Format("INNER JOIN ItensContSi ON Empresa_ItSi = Empresa_si AND Obra_ItSi = Obra_si AND Ins_ItSi = Ins_si " &
                                                  "AND Serv_ItSi = Comp_si AND ItemPl_ItSi = Item_si AND Produto_ItSi = Prod_si AND ContratoPl_ItSi = Contrato_si " &
                                                  "AND Contrato_ItSi = {0} AND Item_ItSi = {1} ",
                                                  Repositorio.ItensContSi.Parameters.Contrato_ItSi.Name, Repositorio.ItensContSi.Parameters.Item_ItSi.Name)
            strSQL.Append(MontarConsultaSiPendComDescricao(empresa, obra, campos, meses, "IN", filtroInsumo, 0, vinculo, True, parametros))
            strSQL.Append(MontarGroupBy(campos))
            oSiPend.LoadFromSql(strSQL.ToString, parametros)
            Return oSiPend
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' The planned total of the service, or Nothing when the service is not planned.
    ''' </summary>
    Public Function ConsultarPlanTotalPorChave(ByVal empresa As Integer, ByVal obra As String, ByVal item As String, ByVal servico As String,
                                               ByVal produto As Integer, ByVal contrato As Integer) As Repositorio.PlanTotalInfo
        Dim oPlanTotal As New Repositorio.PlanTotal()
        Try
            oPlanTotal.LoadByPrimaryKey(contrato, CShort(empresa), item, obra, produto, servico)
            If oPlanTotal.RowCount = 0 Then Return Nothing
            Return oPlanTotal.GetInfoData()
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' The PlanServ row of the service for the month compared by operadorMes, the nearest month
    ''' first, or Nothing when there is none.
    ''' </summary>
    Public Function ConsultarQuantidadeServico(ByVal empresa As Integer, ByVal obra As String, ByVal produto As Integer, ByVal contrato As Integer,
                                               ByVal item As String, ByVal servico As String, ByVal mes As Date,
                                               Optional ByVal operadorMes As WhereParameter.Operand = WhereParameter.Operand.Equal) As Repositorio.PlanServInfo
        Dim oPlanServ As New Repositorio.PlanServ
        Try
            With oPlanServ.Where
                .Empresa_pls.Value = empresa
                .Obra_pls.Value = obra
                .Prod_pls.Value = produto
                .Contrato_pls.Value = contrato
                .Item_pls.Value = item
                .Serv_pls.Value = servico
                .Mes_pls.Value = mes
                .Mes_pls.Operator = operadorMes
            End With
            oPlanServ.Query.AddOrderBy(Repositorio.PlanServ.ColumnNames.Mes_pls, DirecaoMaisProxima(operadorMes))
            oPlanServ.Query.Top = 1
            oPlanServ.Query.Load("AND")
            If oPlanServ.RowCount = 0 Then Return Nothing
            Return oPlanServ.GetInfoData()
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' The first month after mes (given as MM/dd/yyyy) in which the service is planned and whose
    ''' month closing (Volta) has not been made, or an empty string when there is none.
    ''' </summary>
    Public Function ConsultarMesAbertoPlanejado(ByVal empresa As Integer, ByVal obra As String, ByVal produto As Integer, ByVal contrato As Integer,
                                                ByVal item As String, ByVal servico As String, ByVal mes As String) As String
        Dim oPlanServ As New Repositorio.PlanServ
        Dim parametros As New System.Collections.Specialized.ListDictionary
        Dim strSQL As New System.Text.StringBuilder
        Try
            With parametros
                .Add(Repositorio.PlanServ.Parameters.Empresa_pls, empresa)
                .Add(Repositorio.PlanServ.Parameters.Obra_pls, obra)
                .Add(Repositorio.PlanServ.Parameters.Prod_pls, produto)
                .Add(Repositorio.PlanServ.Parameters.Contrato_pls, contrato)
                .Add(Repositorio.PlanServ.Parameters.Item_pls, item)
                .Add(Repositorio.PlanServ.Parameters.Serv_pls, servico)
                .Add(Repositorio.PlanServ.Parameters.Mes_pls, Date.ParseExact(mes, "MM/dd/yyyy", Globalization.CultureInfo.InvariantCulture))
            End With
            With strSQL
                .Append("SELECT TOP 1 Mes_pls FROM PlanServ ")
                .AppendFormat("WHERE Empresa_pls = {0} AND Obra_pls = {1} ", Repositorio.PlanServ.Parameters.Empresa_pls.Name, Repositorio.PlanServ.Parameters.Obra_pls.Name)
                .AppendFormat("AND Prod_pls = {0} AND Contrato_pls = {1} ", Repositorio.PlanServ.Parameters.Prod_pls.Name, Repositorio.PlanServ.Parameters.Contrato_pls.Name)
                .AppendFormat("AND Item_pls = {0} AND Serv_pls = {1} ", Repositorio.PlanServ.Parameters.Item_pls.Name, Repositorio.PlanServ.Parameters.Serv_pls.Name)
                .AppendFormat("AND Mes_pls > {0} ", Repositorio.PlanServ.Parameters.Mes_pls.Name)
                .Append("AND NOT EXISTS(SELECT NULL FROM Volta WHERE Empresa_vo = Empresa_pls AND Obra_vo = Obra_pls AND Mes_vo = Mes_pls) ")
                .Append("ORDER BY Mes_pls")
            End With
            oPlanServ.LoadFromSql(strSQL.ToString, parametros)
            If oPlanServ.RowCount = 0 Then Return ""
            Return CStr(oPlanServ.Mes_pls)
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' The quantity of the service distributed over the months (the sum of its PlanServ rows), 0
    ''' when it has none.
    ''' </summary>
    Public Function ConsultarQtdeDistribuidaDoServicoPlanejamento(ByVal empresa As Integer, ByVal obra As String, ByVal item As String, ByVal servico As String,
                                                                  ByVal produto As Integer, ByVal contrato As Integer) As Double
        Dim oPlanServ As New Repositorio.PlanServ
        Try
            With oPlanServ
                .Query.AddResultColumn("ISNULL(SUM(Qdade_pls),0)", "Qdade_pls")
                .Where.Empresa_pls.Value = empresa
                .Where.Obra_pls.Value = obra
                .Where.Item_pls.Value = item
                .Where.Serv_pls.Value = servico
                .Where.Prod_pls.Value = produto
                .Where.Contrato_pls.Value = contrato
                .Query.Load("AND")
            End With
            Return CDbl(oPlanServ.GetColumn("Qdade_pls"))
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' True when the planned cost of the service in the month (the sum of Qdade_pls * Coef_cins *
    ''' Preco_cins of its inputs) covers valor. Otherwise mensagem tells the shortfall and the result
    ''' is False. With retornaSaldo, saldo gets the planned cost less valor.
    ''' </summary>
    Public Function VerificarVerbaSuficienteNoServico(ByVal empresa As Integer, ByVal obra As String, ByVal contrato As Integer, ByVal produto As Integer,
                                                      ByVal item As String, ByVal servico As String, ByVal mes As Date, ByVal valor As Double,
                                                      ByRef mensagem As String, Optional ByRef saldo As Double = 0,
                                                      Optional ByVal retornaSaldo As Boolean = False) As Boolean
        Dim oPlanServ As New Repositorio.PlanServ
        Dim parametros As New System.Collections.Specialized.ListDictionary
        Dim strSQL As New System.Text.StringBuilder
        Try
            With parametros
                .Add(Repositorio.PlanServ.Parameters.Empresa_pls, empresa)
                .Add(Repositorio.PlanServ.Parameters.Obra_pls, obra)
                .Add(Repositorio.PlanServ.Parameters.Prod_pls, produto)
                .Add(Repositorio.PlanServ.Parameters.Contrato_pls, contrato)
                .Add(Repositorio.PlanServ.Parameters.Item_pls, item)
                .Add(Repositorio.PlanServ.Parameters.Serv_pls, servico)
                .Add(Repositorio.PlanServ.Parameters.Mes_pls, mes)
            End With
            With strSQL
                .Append("SELECT ISNULL(SUM(Qdade_pls * Coef_cins * Preco_cins), 0) AS Verba FROM PlanServ INNER JOIN CompIns ")
                .Append("ON Empresa_cins = Empresa_pls AND Obra_cins = Obra_pls AND Prod_cins = Prod_pls AND Contrato_cins = Contrato_pls ")
                .Append("AND Item_cins = Item_pls AND Comp_cins = Serv_pls AND Mes_cins = Mes_pls ")
                .AppendFormat("WHERE Empresa_pls = {0} AND Obra_pls = {1} ", Repositorio.PlanServ.Parameters.Empresa_pls.Name, Repositorio.PlanServ.Parameters.Obra_pls.Name)
                .AppendFormat("AND Prod_pls = {0} AND Contrato_pls = {1} ", Repositorio.PlanServ.Parameters.Prod_pls.Name, Repositorio.PlanServ.Parameters.Contrato_pls.Name)
                .AppendFormat("AND Item_pls = {0} AND Serv_pls = {1} ", Repositorio.PlanServ.Parameters.Item_pls.Name, Repositorio.PlanServ.Parameters.Serv_pls.Name)
                .AppendFormat("AND Mes_pls = {0}", Repositorio.PlanServ.Parameters.Mes_pls.Name)
            End With
            oPlanServ.LoadFromSql(strSQL.ToString, parametros)
            Dim verba As Double = If(oPlanServ.RowCount = 0, 0, CDbl(oPlanServ.GetColumn("Verba")))

            If retornaSaldo Then saldo = verba - valor

            If Math.Round(valor, 2, MidpointRounding.AwayFromZero) > Math.Round(verba, 2, MidpointRounding.AwayFromZero) Then
                mensagem = String.Format("Verba insuficiente no serviço {0} do item {1} no mês {2:MM/yyyy}. Planejado: {3:N2}; necessário: {4:N2}.",
                                         servico, item, mes, verba, valor)
                Return False
            End If

            Return True
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' True when the original cost of the work (VwCalculoCusto) plus valor stays within the sum of its
    ''' active value limits (ControleValorLimitePlanejado with TipoControle_cvlp and Status_cvlp 1), or
    ''' when it has limits but none active. A work with no limit registered passes unless
    ''' bloquearConfiguracaoNaoCadastrada. Otherwise mensagem tells why and the result is False.
    ''' seGerouProc and opcao1 are taken in the callers' order and do not change the check.
    ''' </summary>
    Public Function ValidarValorLimiteObra(ByVal empresa As Integer, ByVal obra As String, ByVal valor As Double, ByVal usuario As String,
                                           ByVal seGerouProc As Boolean, ByRef mensagem As String,
                                           Optional ByVal opcao1 As Boolean = True, Optional ByVal bloquearConfiguracaoNaoCadastrada As Boolean = True) As Boolean
        Dim oControle As New Repositorio.ControleValorLimitePlanejado
        Dim oCompIns As New Repositorio.CompIns
        Dim parametros As New System.Collections.Specialized.ListDictionary
        Dim strSQL As New System.Text.StringBuilder
        Try
            parametros.Add(Repositorio.ControleValorLimitePlanejado.Parameters.Empresa_cvlp, empresa)
            parametros.Add(Repositorio.ControleValorLimitePlanejado.Parameters.Obra_cvlp, obra)
            With strSQL
                .Append("SELECT COUNT(*) AS Qtde, ")
                .Append("ISNULL(SUM(CASE WHEN TipoControle_cvlp = 1 AND Status_cvlp = 1 THEN 1 ELSE 0 END), 0) AS QtdeAtivos, ")
                .Append("ISNULL(SUM(CASE WHEN TipoControle_cvlp = 1 AND Status_cvlp = 1 THEN ValorLimite_cvlp ELSE 0 END), 0) AS ValorLimite ")
                .Append("FROM ControleValorLimitePlanejado ")
                .AppendFormat("WHERE Empresa_cvlp = {0} AND Obra_cvlp = {1}", Repositorio.ControleValorLimitePlanejado.Parameters.Empresa_cvlp.Name, Repositorio.ControleValorLimitePlanejado.Parameters.Obra_cvlp.Name)
            End With
            oControle.LoadFromSql(strSQL.ToString, parametros)
            If oControle.RowCount = 0 OrElse CInt(oControle.GetColumn("Qtde")) = 0 Then
                If Not bloquearConfiguracaoNaoCadastrada Then Return True
                mensagem = String.Format("Não há valor limite cadastrado para a obra {0}.", obra)
                Return False
            End If
            If CInt(oControle.GetColumn("QtdeAtivos")) = 0 Then Return True
            Dim limite As Double = CDbl(oControle.GetColumn("ValorLimite"))

            parametros = New System.Collections.Specialized.ListDictionary
            parametros.Add(Repositorio.CompIns.Parameters.Empresa_cins, empresa)
            parametros.Add(Repositorio.CompIns.Parameters.Obra_cins, obra)
            strSQL = New System.Text.StringBuilder
            strSQL.Append("SELECT ISNULL(SUM(CustoTotalOriginal), 0) AS CustoTotalOriginal FROM VwCalculoCusto ")
            strSQL.AppendFormat("WHERE Empresa_cins = {0} AND Obra_cins = {1}", Repositorio.CompIns.Parameters.Empresa_cins.Name, Repositorio.CompIns.Parameters.Obra_cins.Name)
            oCompIns.LoadFromSql(strSQL.ToString, parametros)
            Dim custo As Double = If(oCompIns.RowCount = 0, 0, CDbl(oCompIns.GetColumn("CustoTotalOriginal"))) + valor

            If Math.Round(custo, 2, MidpointRounding.AwayFromZero) > Math.Round(limite, 2, MidpointRounding.AwayFromZero) Then
                mensagem = String.Format("O custo planejado da obra {0} ({1:N2}) extrapola o valor limite da obra ({2:N2}).", obra, custo, limite)
                Return False
            End If

            Return True
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' The description of the input of the work, or an empty string when the work has no such input.
    ''' </summary>
    Public Function BuscarDescrInsumosDaObra(ByVal empresa As Integer, ByVal obra As String, ByVal insumo As String) As String
        Dim oInsumos As New Repositorio.Insumos
        Try
            oInsumos.LoadByPrimaryKey(insumo, CShort(empresa), obra)
            If oInsumos.RowCount = 0 Then Return ""
            Return oInsumos.GetColumn(Repositorio.Insumos.ColumnNames.Descr_ins) & ""
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' The description of the product of the work (PlanProd), or an empty string when the work has
    ''' no such product.
    ''' </summary>
    Public Function BuscarDescrProdutoObra(ByVal empresa As Integer, ByVal obra As String, ByVal produto As Integer, ByVal contrato As Integer) As String
        Dim oPlanProd As New Repositorio.PlanProd
        Try
            oPlanProd.LoadByPrimaryKey(CShort(empresa), obra, produto)
            If oPlanProd.RowCount = 0 Then Return ""
            Return oPlanProd.Descricao_ppl & ""
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' The name of the person (client) of the product of the work, or an empty string when the
    ''' product has none.
    ''' </summary>
    Public Function BuscarClienteProdutoObra(ByVal empresa As Integer, ByVal obra As String, ByVal produto As Integer, ByVal contrato As Integer) As String
        Dim oPlanProd As New Repositorio.PlanProd
        Dim oPessoas As New Repositorio.Pessoas
        Try
            oPlanProd.LoadByPrimaryKey(CShort(empresa), obra, produto)
            If oPlanProd.RowCount = 0 OrElse oPlanProd.IsColumnNull("CodPes_ppl") Then Return ""
            oPessoas.LoadByPrimaryKey(oPlanProd.CodPes_ppl)
            If oPessoas.RowCount = 0 Then Return ""
            Return oPessoas.Nome_pes & ""
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' The SI change history rows (HistoricoAlteracaoSI) of the planning approval request item.
    ''' </summary>
    Public Function ConsultaHistoricoSiPorItemSolicitacao(ByVal numItemSolicitacao As Integer) As Repositorio.HistoricoAlteracaoSI
        Dim oHistorico As New Repositorio.HistoricoAlteracaoSI
        Try
            oHistorico.Where.NumIsap_hsi.Value = numItemSolicitacao
            oHistorico.Query.Load("AND")
            Return oHistorico
        Catch ex As Exception
            Throw
        End Try
    End Function

    Public Sub ExcluirHistoricoSi(ByVal info As Repositorio.HistoricoAlteracaoSIInfo)
        Dim oHistorico As New Repositorio.HistoricoAlteracaoSI
        Try
            oHistorico.Delete(info)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' The order that puts the month nearest the compared one first.
    ''' </summary>
    Private Function DirecaoMaisProxima(ByVal operadorMes As WhereParameter.Operand) As WhereParameter.Dir
        If operadorMes = WhereParameter.Operand.LessThan OrElse operadorMes = WhereParameter.Operand.LessThanOrEqual Then
            Return WhereParameter.Dir.DESC
        End If
        Return WhereParameter.Dir.ASC
    End Function

    ''' <summary>
    ''' The SQL comparison of the operand; Equal for any other.
    ''' </summary>
    Private Function OperadorSql(ByVal operador As WhereParameter.Operand) As String
        Select Case operador
            Case WhereParameter.Operand.NotEqual : Return "<>"
            Case WhereParameter.Operand.GreaterThan : Return ">"
            Case WhereParameter.Operand.GreaterThanOrEqual : Return ">="
            Case WhereParameter.Operand.LessThan : Return "<"
            Case WhereParameter.Operand.LessThanOrEqual : Return "<="
        End Select
        Return "="
    End Function

    ''' <summary>
    ''' SELECT campos FROM SiPend with the tables of its descriptions, and the WHERE of the work,
    ''' the months, the input filter and kind; vinculo is a join put after Insumos. meses is the
    ''' callers' list of quoted MM/dd/yyyy months (as FormatarDataBD writes them), each taken as a
    ''' parameter; operadorMes is one of IN, =, &lt;&gt;, &gt;, &gt;=, &lt;, &lt;= (= for any other).
    ''' PlanTotal1 (the item's row, Serv_plt '-1') is joined only comDescricaoItem.
    ''' </summary>
    Private Function MontarConsultaSiPendComDescricao(ByVal empresa As Integer, ByVal obra As String, ByVal campos As String, ByVal meses As String,
                                                      ByVal operadorMes As String, ByVal filtroInsumo As String, ByVal g1g2 As Byte,
                                                      ByVal vinculo As String, ByVal comDescricaoItem As Boolean,
                                                      ByVal parametros As System.Collections.Specialized.ListDictionary) As String
        Dim strSQL As New System.Text.StringBuilder
        With strSQL
            .AppendFormat("SELECT {0} FROM SiPend ", campos)
            .Append("INNER JOIN Insumos ON Insumos.Empresa_ins = Empresa_si AND Insumos.Obra_ins = Obra_si AND Insumos.Cod_ins = Ins_si ")
            .Append(vinculo)
            .Append("LEFT JOIN PlanTotal ON PlanTotal.Empresa_plt = Empresa_si AND PlanTotal.Obra_plt = Obra_si AND PlanTotal.Prod_plt = Prod_si ")
            .Append("AND PlanTotal.Contrato_plt = Contrato_si AND PlanTotal.Item_plt = Item_si AND PlanTotal.Serv_plt = Comp_si ")
            If comDescricaoItem Then
                .Append("LEFT JOIN PlanTotal AS PlanTotal1 ON PlanTotal1.Empresa_plt = Empresa_si AND PlanTotal1.Obra_plt = Obra_si AND PlanTotal1.Prod_plt = Prod_si ")
                .Append("AND PlanTotal1.Contrato_plt = Contrato_si AND PlanTotal1.Item_plt = Item_si AND PlanTotal1.Serv_plt = '-1' ")
            End If
            .Append("LEFT JOIN PlanProd ON PlanProd.Empresa_ppl = Empresa_si AND PlanProd.Obra_ppl = Obra_si AND PlanProd.Prod_ppl = Prod_si AND PlanProd.Contrato_ppl = Contrato_si ")
            .Append("LEFT JOIN Pessoas ON Pessoas.Cod_pes = PlanProd.CodPes_ppl ")
            .Append("LEFT JOIN CompIns ON CompIns.Empresa_cins = Empresa_si AND CompIns.Obra_cins = Obra_si AND CompIns.Prod_cins = Prod_si ")
            .Append("AND CompIns.Contrato_cins = Contrato_si AND CompIns.Item_cins = Item_si AND CompIns.Comp_cins = Comp_si ")
            .Append("AND CompIns.Ins_cins = Ins_si AND CompIns.Mes_cins = PlMes_si ")

            parametros.Add(Repositorio.SiPend.Parameters.Empresa_si, empresa)
            parametros.Add(Repositorio.SiPend.Parameters.Obra_si, obra)
            .AppendFormat("WHERE Empresa_si = {0} AND Obra_si = {1} ", Repositorio.SiPend.Parameters.Empresa_si.Name, Repositorio.SiPend.Parameters.Obra_si.Name)

            Dim nomesMeses As New List(Of String)
            For Each mes As String In Split(If(meses, ""), ",")
                mes = Trim(mes).Trim("'"c)
                If mes = "" Then Continue For
                Dim prmMes As UAUADODB.Parameter = UAUADODBUtil.CriaADODBAParameter("@PlMes_si" & nomesMeses.Count, SqlDbType.DateTime, 0)
                parametros.Add(prmMes, Date.Parse(mes, Globalization.CultureInfo.InvariantCulture))
                nomesMeses.Add(prmMes.Name)
            Next
            If nomesMeses.Count > 0 Then
                Dim operador As String = UCase(Trim(If(operadorMes, "")))
                If operador = "IN" Then
                    .AppendFormat("AND PlMes_si IN ({0}) ", String.Join(", ", nomesMeses))
                Else
                    If Array.IndexOf(New String() {"=", "<>", ">", ">=", "<", "<="}, operador) < 0 Then operador = "="
                    .AppendFormat("AND PlMes_si {0} {1} ", operador, nomesMeses(0))
                End If
            End If

            If If(filtroInsumo, "") <> "" AndAlso filtroInsumo <> "%" Then
                Dim prmFiltro As UAUADODB.Parameter = UAUADODBUtil.CriaADODBAParameter("@FiltroInsumo", SqlDbType.VarChar, 255)
                parametros.Add(prmFiltro, filtroInsumo)
                .AppendFormat("AND (Ins_si LIKE {0} OR Insumos.Descr_ins LIKE {0}) ", prmFiltro.Name)
            End If
            If g1g2 = 1 OrElse g1g2 = 2 Then
                Dim prmG1G2 As UAUADODB.Parameter = UAUADODBUtil.CriaADODBAParameter("@G1G2_ins", SqlDbType.TinyInt, 0)
                parametros.Add(prmG1G2, g1g2)
                .AppendFormat("AND Insumos.G1G2_ins = {0} ", prmG1G2.Name)
            End If
        End With
        Return strSQL.ToString
    End Function

    ''' <summary>
    ''' " GROUP BY " and the plain columns of the select list campos (each without its alias), or an
    ''' empty string when it has none. Constants are left out; of an item with an aggregate (SUM, MAX,
    ''' MIN, COUNT, AVG) only the columns outside its aggregates are taken.
    ''' </summary>
    Private Function MontarGroupBy(ByVal campos As String) As String
        Dim itens As New List(Of String)
        Dim colunas As New List(Of String)
        Dim nivel As Integer = 0
        Dim inicio As Integer = 0
        campos = If(campos, "")
        For i As Integer = 0 To campos.Length
            If i = campos.Length OrElse (campos(i) = ","c AndAlso nivel = 0) Then
                itens.Add(campos.Substring(inicio, i - inicio).Trim())
                inicio = i + 1
            ElseIf campos(i) = "("c Then
                nivel += 1
            ElseIf campos(i) = ")"c Then
                nivel -= 1
            End If
        Next
        Dim agregado As New System.Text.RegularExpressions.Regex("\b(SUM|MAX|MIN|COUNT|AVG)\s*\(", System.Text.RegularExpressions.RegexOptions.IgnoreCase)
        For Each item As String In itens
            If item = "" OrElse item.StartsWith("'") OrElse IsNumeric(item.Split(" "c)(0)) Then Continue For
            ' The alias is the text after the last " AS " outside parentheses.
            nivel = 0
            Dim fim As Integer = item.Length
            For i As Integer = 0 To item.Length - 1
                If item(i) = "("c Then
                    nivel += 1
                ElseIf item(i) = ")"c Then
                    nivel -= 1
                ElseIf nivel = 0 AndAlso String.Compare(item, i, " AS ", 0, 4, StringComparison.OrdinalIgnoreCase) = 0 Then
                    fim = i
                End If
            Next
            Dim expressao As String = item.Substring(0, fim).Trim()
            If Not agregado.IsMatch(expressao) Then
                colunas.Add(expressao)
                Continue For
            End If
            ' Without its constants and aggregate calls, what stays of the item are its plain columns.
            expressao = System.Text.RegularExpressions.Regex.Replace(expressao, "'[^']*'", "")
            Dim achado As System.Text.RegularExpressions.Match = agregado.Match(expressao)
            Do While achado.Success
                Dim fecha As Integer = achado.Index + achado.Length
                nivel = 1
                Do While fecha < expressao.Length AndAlso nivel > 0
                    If expressao(fecha) = "("c Then nivel += 1
                    If expressao(fecha) = ")"c Then nivel -= 1
                    fecha += 1
                Loop
                expressao = expressao.Remove(achado.Index, fecha - achado.Index)
                achado = agregado.Match(expressao)
            Loop
            For Each coluna As System.Text.RegularExpressions.Match In System.Text.RegularExpressions.Regex.Matches(expressao, "\b(\w+\.)?\w+_\w+\b")
                colunas.Add(coluna.Value)
            Next
        Next
        If colunas.Count = 0 Then Return ""
        Return " GROUP BY " & String.Join(", ", colunas)
    End Function

    ''' <summary>
    ''' What a planning change is keyed by.
    ''' </summary>
    Public Enum enmTipoAltPl
        insumo
    End Enum

    ''' <summary>
    ''' One key per planned input: Empresa|Obra|Produto|Contrato|Item|Servico|Insumo|Mes, the month as
    ''' dd/MM/yyyy (CONVERT style 103), as the callers' Fn_SplitForTable joins compare them. With
    ''' distintos, a key that repeats is given once, so no row is matched twice.
    ''' </summary>
    Public Function MontarStringItensConcatenados(ByVal listaPlanejamento As List(Of Planejamento), ByVal tipo As enmTipoAltPl, ByVal distintos As Boolean) As List(Of String)
        Dim itens As New List(Of String)
        For Each pl As Planejamento In listaPlanejamento
            Dim chave As String = String.Join("|", pl.Empresa.ToString(), pl.Obra, pl.Produto.ToString(), pl.Contrato.ToString(),
                                              pl.Item, pl.Servico, pl.Insumo, pl.MesDate.ToString("dd/MM/yyyy", Globalization.CultureInfo.InvariantCulture))
            If distintos AndAlso itens.Contains(chave) Then Continue For
            itens.Add(chave)
        Next
        Return itens
    End Function

#Region " Histórico de alteração da SI "

    ''' <summary>
    ''' A planned input (or, with insumo "", every input of the service) whose SI changes: the SI
    ''' value before the change is read when it is added to the list.
    ''' </summary>
    Private Class PLAlterado
        Public Empresa As Short
        Public Obra As String
        Public Produto As Integer
        Public Contrato As Integer
        Public Item As String
        Public Servico As String
        Public Insumo As String
        Public Mes As Date
        Public ValorAnterior As Double
        Public Tipo As EnumTipoAlteracaoPlanejamento
        Public ValorSiAnterior As Double
    End Class

    Private ReadOnly _listaPLAlterado As New List(Of PLAlterado)

    ''' <summary>
    ''' The SI value of the planned input in the month: the quantity for inputs planned by quantity
    ''' (G1G2_ins = 1), else the cost.
    ''' </summary>
    Private Function ConsultarValorSi(ByVal pl As PLAlterado) As Double
        Dim parametros As New System.Collections.Specialized.ListDictionary
        parametros.Add(UAUADODBUtil.CriaADODBAParameter("@Empresa", SqlDbType.SmallInt, 0), pl.Empresa)
        parametros.Add(UAUADODBUtil.CriaADODBAParameter("@Obra", SqlDbType.VarChar, 5), pl.Obra)
        parametros.Add(UAUADODBUtil.CriaADODBAParameter("@Prod", SqlDbType.Int, 0), pl.Produto)
        parametros.Add(UAUADODBUtil.CriaADODBAParameter("@Contrato", SqlDbType.Int, 0), pl.Contrato)
        parametros.Add(UAUADODBUtil.CriaADODBAParameter("@Item", SqlDbType.VarChar, 50), pl.Item)
        parametros.Add(UAUADODBUtil.CriaADODBAParameter("@Comp", SqlDbType.VarChar, 50), pl.Servico)
        parametros.Add(UAUADODBUtil.CriaADODBAParameter("@Ins", SqlDbType.VarChar, 50), pl.Insumo)
        parametros.Add(UAUADODBUtil.CriaADODBAParameter("@Mes", SqlDbType.DateTime, 0), pl.Mes)
        Dim rs As UAUADODB.Recordset = New SqlClientEntity().ExecuteSql(
            "SELECT ISNULL(SUM(CASE WHEN Insumos.G1G2_ins = 1 THEN SiPend.Qdade_si ELSE SiPend.Qdade_si * SiPend.Preco_si END), 0) " &
            "FROM SiPend INNER JOIN Insumos ON Insumos.Cod_ins = SiPend.Ins_si " &
            "WHERE SiPend.Empresa_si = @Empresa AND SiPend.Obra_si = @Obra AND SiPend.Prod_si = @Prod AND SiPend.Contrato_si = @Contrato " &
            "AND SiPend.Item_si = @Item AND SiPend.Comp_si = @Comp AND (@Ins = '' OR SiPend.Ins_si = @Ins) AND SiPend.PlMes_si = @Mes", parametros)
        If rs Is Nothing OrElse rs.EOF Then Return 0
        Return MetodosGerais.Dbl(rs.Fields(0).Value)
    End Function

    ''' <summary>
    ''' Adds the planned input to the list of changed plans: valorAnterior is its value before the
    ''' change of the kind tipo; its SI value is read now. GravarHistoricoAlteracaoSIPorLista writes
    ''' the history once the SI has been generated again.
    ''' </summary>
    Public Sub AddListaPLAlterado(ByVal empresa As Short, ByVal obra As String, ByVal produto As Integer, ByVal contrato As Integer, ByVal item As String,
                                  ByVal servico As String, ByVal insumo As String, ByVal mes As Date, ByVal valorAnterior As Double, ByVal tipo As EnumTipoAlteracaoPlanejamento)
        Dim pl As New PLAlterado With {.Empresa = empresa, .Obra = obra, .Produto = produto, .Contrato = contrato, .Item = item,
                                       .Servico = servico, .Insumo = insumo & "", .Mes = mes, .ValorAnterior = valorAnterior, .Tipo = tipo}
        pl.ValorSiAnterior = ConsultarValorSi(pl)
        _listaPLAlterado.Add(pl)
    End Sub

    ''' <summary>
    ''' Writes a HistoricoAlteracaoSI row for each plan of the list (SI value before and now, the
    ''' value changed, the origin and the planning approval item numIsap), then empties the list.
    ''' </summary>
    Public Sub GravarHistoricoAlteracaoSIPorLista(ByVal origem As OrigemAlteracaoSI, Optional ByVal numIsap As Integer = 0)
        Dim sql As String =
            "INSERT INTO HistoricoAlteracaoSI (Empresa_hsi, Obra_hsi, Prod_hsi, Contrato_hsi, Item_hsi, Comp_hsi, Ins_hsi, Mes_hsi, Num_hsi, DataAlt_hsi, " &
            "ValorSiAnt_hsi, ValorSiAtual_hsi, UsrAlt_hsi, Origem_hsi, QtdeServAnt_hsi, CoefAnt_hsi, PrecoAnt_hsi, ProdEqAnt_hsi, NumIsap_hsi) " &
            "SELECT @Empresa, @Obra, @Prod, @Contrato, @Item, @Comp, @Ins, @Mes, ISNULL(MAX(Num_hsi), 0) + 1, GETDATE(), " &
            "@ValorSiAnt, @ValorSiAtual, @Usuario, @Origem, @QtdeServAnt, @CoefAnt, @PrecoAnt, @ProdEqAnt, @NumIsap " &
            "FROM HistoricoAlteracaoSI WHERE Empresa_hsi = @Empresa AND Obra_hsi = @Obra AND Prod_hsi = @Prod AND Contrato_hsi = @Contrato " &
            "AND Item_hsi = @Item AND Comp_hsi = @Comp AND Ins_hsi = @Ins AND Mes_hsi = @Mes"
        For Each pl As PLAlterado In _listaPLAlterado
            Dim parametros As New System.Collections.Specialized.ListDictionary
            parametros.Add(UAUADODBUtil.CriaADODBAParameter("@Empresa", SqlDbType.SmallInt, 0), pl.Empresa)
            parametros.Add(UAUADODBUtil.CriaADODBAParameter("@Obra", SqlDbType.VarChar, 5), pl.Obra)
            parametros.Add(UAUADODBUtil.CriaADODBAParameter("@Prod", SqlDbType.Int, 0), pl.Produto)
            parametros.Add(UAUADODBUtil.CriaADODBAParameter("@Contrato", SqlDbType.Int, 0), pl.Contrato)
            parametros.Add(UAUADODBUtil.CriaADODBAParameter("@Item", SqlDbType.VarChar, 50), pl.Item)
            parametros.Add(UAUADODBUtil.CriaADODBAParameter("@Comp", SqlDbType.VarChar, 50), pl.Servico)
            parametros.Add(UAUADODBUtil.CriaADODBAParameter("@Ins", SqlDbType.VarChar, 50), pl.Insumo)
            parametros.Add(UAUADODBUtil.CriaADODBAParameter("@Mes", SqlDbType.DateTime, 0), pl.Mes)
            parametros.Add(UAUADODBUtil.CriaADODBAParameter("@ValorSiAnt", SqlDbType.Float, 0), pl.ValorSiAnterior)
            parametros.Add(UAUADODBUtil.CriaADODBAParameter("@ValorSiAtual", SqlDbType.Float, 0), ConsultarValorSi(pl))
            parametros.Add(UAUADODBUtil.CriaADODBAParameter("@Usuario", SqlDbType.VarChar, 8), ContextoSeguranca.UsuarioUAU & "")
            parametros.Add(UAUADODBUtil.CriaADODBAParameter("@Origem", SqlDbType.TinyInt, 0), CByte(origem))
            parametros.Add(UAUADODBUtil.CriaADODBAParameter("@QtdeServAnt", SqlDbType.Float, 0), If(pl.Tipo = EnumTipoAlteracaoPlanejamento.QdadePlanejada, pl.ValorAnterior, 0))
            parametros.Add(UAUADODBUtil.CriaADODBAParameter("@CoefAnt", SqlDbType.Float, 0), If(pl.Tipo = EnumTipoAlteracaoPlanejamento.Coeficiente, pl.ValorAnterior, 0))
            parametros.Add(UAUADODBUtil.CriaADODBAParameter("@PrecoAnt", SqlDbType.Float, 0), If(pl.Tipo = EnumTipoAlteracaoPlanejamento.QdadePlanejada OrElse pl.Tipo = EnumTipoAlteracaoPlanejamento.Coeficiente OrElse pl.Tipo = EnumTipoAlteracaoPlanejamento.ProducaoEquipe, 0, pl.ValorAnterior))
            parametros.Add(UAUADODBUtil.CriaADODBAParameter("@ProdEqAnt", SqlDbType.Int, 0), If(pl.Tipo = EnumTipoAlteracaoPlanejamento.ProducaoEquipe, CInt(pl.ValorAnterior), 0))
            parametros.Add(UAUADODBUtil.CriaADODBAParameter("@NumIsap", SqlDbType.Int, 0), numIsap)
            Call New SqlClientEntity().ExecuteSql(sql, parametros)
        Next
        _listaPLAlterado.Clear()
    End Sub

#End Region

#Region " Consultas por listas de chaves "

    Private _listaInsumos As New List(Of Repositorio.InsumosInfo)
    Private _listaInsumoMes As New List(Of Repositorio.InsumoMesInfo)
    Private _listaInsumosGeral As New List(Of Repositorio.InsumosGeralInfo)

    ''' <summary>
    ''' Inputs of the work loaded by CarregarInsumosPorListaInsumos.
    ''' </summary>
    Public Property ListaInsumos() As List(Of Repositorio.InsumosInfo)
        Get
            Return _listaInsumos
        End Get
        Set(ByVal value As List(Of Repositorio.InsumosInfo))
            _listaInsumos = value
        End Set
    End Property

    ''' <summary>
    ''' Monthly rows of the inputs (InsumoMes) loaded by CarregarInsumoMesPorListaInsumos; callers
    ''' add the rows they create.
    ''' </summary>
    Public Property ListaInsumoMes() As List(Of Repositorio.InsumoMesInfo)
        Get
            Return _listaInsumoMes
        End Get
        Set(ByVal value As List(Of Repositorio.InsumoMesInfo))
            _listaInsumoMes = value
        End Set
    End Property

    ''' <summary>
    ''' General inputs (InsumosGeral) loaded by CarregarInsumosGeralPorListaInsumos.
    ''' </summary>
    Public Property ListaInsumosGeral() As List(Of Repositorio.InsumosGeralInfo)
        Get
            Return _listaInsumosGeral
        End Get
        Set(ByVal value As List(Of Repositorio.InsumosGeralInfo))
            _listaInsumosGeral = value
        End Set
    End Property

    ''' <summary>
    ''' The inputs of the work whose codes are in the list, in the form the callers build:
    ''' quoted codes, quotes doubled, separated by commas ('A1','B''2').
    ''' </summary>
    Public Function ConsultarInsumosPorEmpresaObraInsumos(ByVal empresa As Integer, ByVal obra As String, ByVal insumos As String) As Repositorio.Insumos
        Dim oInsumos As New Repositorio.Insumos
        Dim parametros As New System.Collections.Specialized.ListDictionary
        Dim codigos As New List(Of String)
        Try
            For Each achado As System.Text.RegularExpressions.Match In System.Text.RegularExpressions.Regex.Matches(insumos, "'((?:[^']|'')*)'")
                codigos.Add(achado.Groups(1).Value.Replace("''", "'"))
            Next
            parametros.Add(UAUADODBUtil.CriaADODBAParameter("@Empresa_ins", SqlDbType.SmallInt), empresa)
            parametros.Add(UAUADODBUtil.CriaADODBAParameter("@Obra_ins", SqlDbType.VarChar, 10), obra)
            oInsumos.LoadFromSql("SELECT * FROM Insumos WHERE Empresa_ins = @Empresa_ins AND Obra_ins = @Obra_ins AND " &
                                 MetodosGerais.CondicaoEmLista("Cod_ins", "Ins", codigos, SqlDbType.VarChar, 50, parametros), parametros)
            Return oInsumos
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' The inputs of the given keys "empresa|obra|insumo", separated by commas.
    ''' </summary>
    Public Function ConsultarInsumosPorChaves(ByVal chaves As String) As Repositorio.Insumos
        Dim oInsumos As New Repositorio.Insumos
        Dim parametros As New System.Collections.Specialized.ListDictionary
        Dim condicoes As New List(Of String)
        Try
            For Each chave As String In chaves.Split(","c).Distinct()
                Dim partes() As String = chave.Split("|"c)
                If partes.Length < 3 Then Continue For
                Dim i As Integer = condicoes.Count
                parametros.Add(UAUADODBUtil.CriaADODBAParameter("@Emp" & i, SqlDbType.SmallInt), CShort(partes(0)))
                parametros.Add(UAUADODBUtil.CriaADODBAParameter("@Obra" & i, SqlDbType.VarChar, 10), partes(1))
                parametros.Add(UAUADODBUtil.CriaADODBAParameter("@Ins" & i, SqlDbType.VarChar, 50), partes(2))
                condicoes.Add(String.Format("(Empresa_ins = @Emp{0} AND Obra_ins = @Obra{0} AND Cod_ins = @Ins{0})", i))
            Next
            If condicoes.Count = 0 Then condicoes.Add("1 = 0")
            oInsumos.LoadFromSql("SELECT * FROM Insumos WHERE " & String.Join(" OR ", condicoes), parametros)
            Return oInsumos
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' The planned services (PlanTotal) of the given keys "empresa|obra|produto|contrato|item|servico"
    ''' (further fields ignored), separated by semicolons.
    ''' </summary>
    Public Function ConsultarPlanTotalPorChaves(ByVal chaves As String) As Repositorio.PlanTotal
        Dim oPlanTotal As New Repositorio.PlanTotal
        Dim parametros As New System.Collections.Specialized.ListDictionary
        Dim condicoes As New List(Of String)
        Try
            For Each chave As String In chaves.Split(";"c).Distinct()
                Dim partes() As String = chave.Split("|"c)
                If partes.Length < 6 Then Continue For
                Dim i As Integer = condicoes.Count
                parametros.Add(UAUADODBUtil.CriaADODBAParameter("@Emp" & i, SqlDbType.SmallInt), CShort(partes(0)))
                parametros.Add(UAUADODBUtil.CriaADODBAParameter("@Obra" & i, SqlDbType.VarChar, 10), partes(1))
                parametros.Add(UAUADODBUtil.CriaADODBAParameter("@Prod" & i, SqlDbType.Int), CInt(partes(2)))
                parametros.Add(UAUADODBUtil.CriaADODBAParameter("@Cont" & i, SqlDbType.Int), CInt(partes(3)))
                parametros.Add(UAUADODBUtil.CriaADODBAParameter("@Item" & i, SqlDbType.VarChar, 50), partes(4))
                parametros.Add(UAUADODBUtil.CriaADODBAParameter("@Serv" & i, SqlDbType.VarChar, 50), partes(5))
                condicoes.Add(String.Format("(Empresa_plt = @Emp{0} AND Obra_plt = @Obra{0} AND Prod_plt = @Prod{0} AND Contrato_plt = @Cont{0} " &
                                            "AND Item_plt = @Item{0} AND Serv_plt = @Serv{0})", i))
            Next
            If condicoes.Count = 0 Then condicoes.Add("1 = 0")
            oPlanTotal.LoadFromSql("SELECT * FROM PlanTotal WHERE " & String.Join(" OR ", condicoes), parametros)
            Return oPlanTotal
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Loads ListaInsumos with the inputs of the work whose codes are in the list.
    ''' </summary>
    Public Sub CarregarInsumosPorListaInsumos(ByVal empresa As Integer, ByVal obra As String, ByVal insumos As List(Of String))
        Dim oInsumos As New Repositorio.Insumos
        Dim parametros As New System.Collections.Specialized.ListDictionary
        Try
            parametros.Add(UAUADODBUtil.CriaADODBAParameter("@Empresa_ins", SqlDbType.SmallInt), empresa)
            parametros.Add(UAUADODBUtil.CriaADODBAParameter("@Obra_ins", SqlDbType.VarChar, 10), obra)
            oInsumos.LoadFromSql("SELECT * FROM Insumos WHERE Empresa_ins = @Empresa_ins AND Obra_ins = @Obra_ins AND " &
                                 MetodosGerais.CondicaoEmLista("Cod_ins", "Ins", insumos, SqlDbType.VarChar, 50, parametros), parametros)
            _listaInsumos = oInsumos.GetToList(Of Repositorio.InsumosInfo)()
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Loads ListaInsumoMes with the monthly rows (every month) of the inputs of the work whose
    ''' codes are in the list.
    ''' </summary>
    Public Sub CarregarInsumoMesPorListaInsumos(ByVal empresa As Integer, ByVal obra As String, ByVal insumos As List(Of String))
        Dim oInsumoMes As New Repositorio.InsumoMes
        Dim parametros As New System.Collections.Specialized.ListDictionary
        Try
            parametros.Add(UAUADODBUtil.CriaADODBAParameter("@Empresa_insm", SqlDbType.SmallInt), empresa)
            parametros.Add(UAUADODBUtil.CriaADODBAParameter("@Obra_insm", SqlDbType.VarChar, 10), obra)
            oInsumoMes.LoadFromSql("SELECT * FROM InsumoMes WHERE Empresa_insm = @Empresa_insm AND Obra_insm = @Obra_insm AND " &
                                   MetodosGerais.CondicaoEmLista("CodIns_insm", "Ins", insumos, SqlDbType.VarChar, 50, parametros), parametros)
            _listaInsumoMes = oInsumoMes.GetToList(Of Repositorio.InsumoMesInfo)()
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Loads ListaInsumosGeral with the general inputs whose codes are in the list.
    ''' </summary>
    Public Sub CarregarInsumosGeralPorListaInsumos(ByVal insumos As List(Of String))
        Dim oInsumosGeral As New Repositorio.InsumosGeral
        Dim parametros As New System.Collections.Specialized.ListDictionary
        Try
            oInsumosGeral.LoadFromSql("SELECT * FROM InsumosGeral WHERE " & MetodosGerais.CondicaoEmLista("Cod_ins", "Ins", insumos, SqlDbType.VarChar, 50, parametros), parametros)
            _listaInsumosGeral = oInsumosGeral.GetToList(Of Repositorio.InsumosGeralInfo)()
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' The planned inputs (CompIns joined to Insumos) of the work in the month: the columns in
    ''' campos, narrowed by the caller's condition in filtro (it starts with AND).
    ''' </summary>
    Public Function ConsultarCompInsMes(ByVal empresa As Integer, ByVal obra As String, ByVal mes As Date, ByVal campos As String, ByVal filtro As String) As Repositorio.CompIns
        Dim oCompIns As New Repositorio.CompIns
        Dim parametros As New System.Collections.Specialized.ListDictionary
        Try
            parametros.Add(UAUADODBUtil.CriaADODBAParameter("@Empresa_cins", SqlDbType.SmallInt), empresa)
            parametros.Add(UAUADODBUtil.CriaADODBAParameter("@Obra_cins", SqlDbType.VarChar, 10), obra)
            parametros.Add(UAUADODBUtil.CriaADODBAParameter("@Mes_cins", SqlDbType.DateTime), mes)
            oCompIns.LoadFromSql("SELECT " & campos & " FROM CompIns INNER JOIN Insumos ON Empresa_ins = Empresa_cins AND Obra_ins = Obra_cins AND Cod_ins = Ins_cins " &
                                 "WHERE Empresa_cins = @Empresa_cins AND Obra_cins = @Obra_cins AND Mes_cins = @Mes_cins " & filtro, parametros)
            Return oCompIns
        Catch ex As Exception
            Throw
        End Try
    End Function

#End Region

#Region " Vendas planejadas "

    ''' <summary>
    ''' The planned sale quantity of the product in the month (PlanVen), loaded by its key.
    ''' </summary>
    Public Function ConsultarPlanVenPorChave(ByVal empresa As Short, ByVal obra As String, ByVal mes As String, ByVal produto As Integer, ByVal contrato As Integer) As Repositorio.PlanVen
        Dim oPlanVen As New Repositorio.PlanVen
        oPlanVen.LoadByPrimaryKey(contrato, empresa, CDate(mes), obra, produto)
        Return oPlanVen
    End Function

    ''' <summary>
    ''' Every month of planned sales (PlanVen) of the product and contract of the work.
    ''' </summary>
    Public Function ConsultarPlanVenPorProdutoEContrato(ByVal empresa As Short, ByVal obra As String, ByVal produto As Integer, ByVal contrato As Integer) As Repositorio.PlanVen
        Dim oPlanVen As New Repositorio.PlanVen
        With oPlanVen.Where
            .Empresa_plv.Value = empresa
            .Obra_plv.Value = obra
            .Prod_plv.Value = produto
            .Contrato_plv.Value = contrato
        End With
        oPlanVen.Query.Load("AND")
        Return oPlanVen
    End Function

    ''' <summary>
    ''' Every planned sale (PlanVenProd) of the product and contract of the work.
    ''' </summary>
    Public Function ConsultarPlanVenProdPorProdutoEContrato(ByVal empresa As Short, ByVal obra As String, ByVal produto As Integer, ByVal contrato As Integer) As Repositorio.PlanVenProd
        Dim oPlanVenProd As New Repositorio.PlanVenProd
        With oPlanVenProd.Where
            .Empresa_pv.Value = empresa
            .Obra_pv.Value = obra
            .Prod_pv.Value = produto
            .Contrato_pv.Value = contrato
        End With
        oPlanVenProd.Query.Load("AND")
        Return oPlanVenProd
    End Function

    ''' <summary>
    ''' A PlanVenProd whose Where holds the sale of the month, plan and date for the input of the
    ''' SI (EmpresaSi_pv, ObraSi_pv, InsumoSI_pv). It is not loaded: the caller adds its own
    ''' criteria and calls Query.Load("AND").
    ''' </summary>
    Public Function ConsultarPlanVenProd(ByVal empresa As Short, ByVal obra As String, ByVal mes As String, ByVal produto As Integer, ByVal contrato As Integer,
                                         ByVal plano As String, ByVal dataVenda As Date, ByVal empresaSi As Short, ByVal obraSi As String,
                                         ByVal insumoSi As String) As Repositorio.PlanVenProd
        Dim oPlanVenProd As New Repositorio.PlanVenProd
        With oPlanVenProd.Where
            .Empresa_pv.Value = empresa
            .Obra_pv.Value = obra
            .Mes_pv.Value = CDate(mes)
            .Prod_pv.Value = produto
            .Contrato_pv.Value = contrato
            .Plano_pv.Value = plano
            .DtVen_pv.Value = dataVenda
            .EmpresaSi_pv.Value = empresaSi
            .ObraSi_pv.Value = obraSi
            .InsumoSI_pv.Value = insumoSi
        End With
        Return oPlanVenProd
    End Function

    ''' <summary>
    ''' The planned sale (PlanVenProd) loaded by its key.
    ''' </summary>
    Public Function ConsultarPlanVenProdPorChave(ByVal empresa As Short, ByVal obra As String, ByVal mes As String, ByVal produto As Integer, ByVal contrato As Integer,
                                                 ByVal plano As String, ByVal numVenda As Integer, ByVal dataVenda As String) As Repositorio.PlanVenProd
        Dim oPlanVenProd As New Repositorio.PlanVenProd
        oPlanVenProd.LoadByPrimaryKey(contrato, CDate(dataVenda), empresa, CDate(mes), numVenda, obra, plano, produto)
        Return oPlanVenProd
    End Function

    Public Function PreencheInfoPlanVen(ByVal empresa As Short, ByVal obra As String, ByVal produto As Integer, ByVal contrato As Integer, ByVal mes As Date,
                                        ByVal dataInicio As Date, ByVal dataFim As Date, ByVal quantidade As Double) As Repositorio.PlanVenInfo
        Dim info As New Repositorio.PlanVenInfo
        info.Empresa_plv = empresa
        info.Obra_plv = obra
        info.Prod_plv = produto
        info.Contrato_plv = contrato
        info.Mes_plv = mes
        info.Dini_plv = dataInicio
        info.Dfim_plv = dataFim
        info.Qdade_plv = quantidade
        Return info
    End Function

    Public Function PreencheInfoPlanVenProd(ByVal empresa As Short, ByVal obra As String, ByVal produto As Integer, ByVal contrato As Integer, ByVal mes As Date,
                                            ByVal plano As String, ByVal numVen As Integer, ByVal dataVenda As Date, ByVal quantidade As Double, ByVal preco As Double,
                                            ByVal qtdeVendida As Double, ByVal obraSi As String, ByVal insumoSi As String, ByVal anexos As Byte, ByVal usuario As String,
                                            ByVal dataCadastro As Date, ByVal empresaSi As Short, ByVal numeroVenda As Integer, ByVal status As Byte) As Repositorio.PlanVenProdInfo
        Dim info As New Repositorio.PlanVenProdInfo
        info.Empresa_pv = empresa
        info.Obra_pv = obra
        info.Mes_pv = mes
        info.Prod_pv = produto
        info.Contrato_pv = contrato
        info.Plano_pv = plano
        info.NVen_pv = numVen
        info.DtVen_pv = dataVenda
        info.Qdade_pv = quantidade
        info.Preco_pv = preco
        info.QtdeVen_pv = qtdeVendida
        info.ObraSi_pv = obraSi
        info.InsumoSI_pv = insumoSi
        info.Anexos_pv = anexos
        info.UsrCad_pv = usuario
        info.DataCad_pv = dataCadastro
        info.EmpresaSi_pv = empresaSi
        info.NumVenda_pv = numeroVenda
        info.Status_pv = status
        Return info
    End Function

    Public Function PreencheInfoPlanRecProd(ByVal empresa As Short, ByVal obra As String, ByVal mes As Date, ByVal produto As Integer, ByVal contrato As Integer,
                                            ByVal venda As Integer, ByVal plano As String, ByVal dataVenda As Date, ByVal tipoParcela As String, ByVal parcela As Short,
                                            ByVal data As Date, ByVal valor As Double, ByVal valorReajustado As Double) As Repositorio.PlanRecProdInfo
        Dim info As New Repositorio.PlanRecProdInfo
        info.Empresa_pr = empresa
        info.Obra_pr = obra
        info.Mes_pr = mes
        info.Prod_pr = produto
        info.Contrato_pr = contrato
        info.Venda_pr = venda
        info.Plano_pr = plano
        info.DtVen_Pr = dataVenda
        info.TipoParc_Pr = tipoParcela
        info.Parcela_pr = parcela
        info.Data_Pr = data
        info.Valor_Pr = valor
        info.ValorReaj_Pr = valorReajustado
        Return info
    End Function

    Public Function PreencherInfoVendaPlanejParametro(ByVal num As Integer, ByVal empresa As Short, ByVal obra As String, ByVal mes As Date, ByVal produto As Integer,
                                                      ByVal contrato As Integer, ByVal numVen As Integer, ByVal plano As String, ByVal dataVenda As Date,
                                                      ByVal numParcela As Short, ByVal tipoParcela As String, ByVal dataInicio As Date, ByVal dataJuros As Date,
                                                      ByVal dataReajuste As Date, ByVal fixarData As Byte, ByVal porcTipoParcela As Double, ByVal codFrequencia As String,
                                                      ByVal possuiReajuste As Byte, ByVal porcJuros As Double, ByVal amortizacao As Byte, ByVal codIndexador As String,
                                                      ByVal dtJurosComJuros As Byte, ByVal dataSegJuros As Date, ByVal porcSegJuros As Double) As Repositorio.VendaPlanejParametroInfo
        Dim info As New Repositorio.VendaPlanejParametroInfo
        info.Num_vpp = num
        info.Empresa_vpp = empresa
        info.Obra_vpp = obra
        info.Mes_vpp = mes
        info.Prod_vpp = produto
        info.Contrato_vpp = contrato
        info.Nven_vpp = numVen
        info.Plano_vpp = plano
        info.DataVen_vpp = dataVenda
        info.NumParcela_vpp = numParcela
        info.TipoPar_vpp = tipoParcela
        info.DataInicio_vpp = dataInicio
        info.DataJuros_vpp = dataJuros
        info.DataReaj_vpp = dataReajuste
        info.FixarData_vpp = fixarData
        info.PorcTipoParc_vpp = porcTipoParcela
        info.CodFreq_vpp = codFrequencia
        info.PossuiReaj_vpp = possuiReajuste
        info.PorcJuros_vpp = porcJuros
        info.AmortTipo_vpp = amortizacao
        info.CodIdx_vpp = codIndexador
        info.DtJurosComJuros_vpp = dtJurosComJuros
        info.DataSegJuros_vpp = dataSegJuros
        info.PorcSegJuros_vpp = porcSegJuros
        Return info
    End Function

    Public Function PreencheInfoPlanProd(ByVal empresa As Short, ByVal obra As String, ByVal produto As Integer, ByVal contrato As Integer, ByVal item As String,
                                         ByVal dataInicio As Date, ByVal dataFim As Date, ByVal descricao As String, ByVal unidade As String, ByVal quantidade As Double,
                                         ByVal qtdeVendida As Double, ByVal controle As Byte, ByVal tipo As String, ByVal codPessoa As Integer, ByVal anexos As Byte,
                                         ByVal porcentComissao As Double, ByVal categoria As String, ByVal produtoRateioPadrao As Boolean) As Repositorio.PlanProdInfo
        Dim info As New Repositorio.PlanProdInfo
        info.Empresa_ppl = empresa
        info.Obra_ppl = obra
        info.Prod_ppl = produto
        info.Contrato_ppl = contrato
        info.Item_ppl = item
        info.Dini_ppl = dataInicio
        info.Dfim_ppl = dataFim
        info.Descricao_ppl = descricao
        info.Unid_ppl = unidade
        info.Qtde_ppl = quantidade
        info.QtdeVen_ppl = qtdeVendida
        info.Controle_ppl = controle
        info.Tipo_ppl = tipo
        info.CodPes_ppl = codPessoa
        info.Anexos_ppl = anexos
        info.PorcentComissao_ppl = porcentComissao
        info.CatProd_ppl = categoria
        info.ProdutoRateioPadrao_ppl = produtoRateioPadrao
        Return info
    End Function

    ''' <summary>
    ''' Runs the INSERT (novo) or UPDATE of the month's planned sale quantity (PlanVen).
    ''' </summary>
    Private Sub GravarPlanVen(ByVal info As Repositorio.PlanVenInfo, ByVal novo As Boolean)
        Dim parametros As New System.Collections.Specialized.ListDictionary
        parametros.Add(Repositorio.PlanVen.Parameters.Empresa_plv, info.Empresa_plv)
        parametros.Add(Repositorio.PlanVen.Parameters.Obra_plv, info.Obra_plv)
        parametros.Add(Repositorio.PlanVen.Parameters.Mes_plv, info.Mes_plv)
        parametros.Add(Repositorio.PlanVen.Parameters.Prod_plv, info.Prod_plv)
        parametros.Add(Repositorio.PlanVen.Parameters.Contrato_plv, info.Contrato_plv)
        parametros.Add(Repositorio.PlanVen.Parameters.Qdade_plv, info.Qdade_plv)
        parametros.Add(Repositorio.PlanVen.Parameters.Dini_plv, info.Dini_plv)
        parametros.Add(Repositorio.PlanVen.Parameters.Dfim_plv, info.Dfim_plv)
        Using oPlanVen As New Repositorio.PlanVen
            If novo Then
                oPlanVen.ExecuteSql("INSERT INTO PlanVen (Empresa_plv, Obra_plv, Mes_plv, Prod_plv, Contrato_plv, Qdade_plv, Dini_plv, Dfim_plv) " &
                                    "VALUES (@Empresa_plv, @Obra_plv, @Mes_plv, @Prod_plv, @Contrato_plv, @Qdade_plv, @Dini_plv, @Dfim_plv)", parametros)
            Else
                oPlanVen.ExecuteSql("UPDATE PlanVen SET Qdade_plv = @Qdade_plv, Dini_plv = @Dini_plv, Dfim_plv = @Dfim_plv " &
                                    "WHERE Empresa_plv = @Empresa_plv AND Obra_plv = @Obra_plv AND Mes_plv = @Mes_plv AND Prod_plv = @Prod_plv " &
                                    "AND Contrato_plv = @Contrato_plv", parametros)
            End If
        End Using
    End Sub

    Public Sub InserirPlanVen(ByVal info As Repositorio.PlanVenInfo)
        GravarPlanVen(info, True)
    End Sub

    Public Sub AlterarPlanVen(ByVal info As Repositorio.PlanVenInfo)
        GravarPlanVen(info, False)
    End Sub

    Public Sub InserirPlanVenProd(ByVal info As Repositorio.PlanVenProdInfo)
        Using oPlanVenProd As New Repositorio.PlanVenProd
            oPlanVenProd.Insert(info)
        End Using
    End Sub

    Public Sub AlterarPlanVenProd(ByVal info As Repositorio.PlanVenProdInfo)
        Using oPlanVenProd As New Repositorio.PlanVenProd
            oPlanVenProd.Alter(info)
        End Using
    End Sub

    ''' <summary>
    ''' Deletes the planned sale of the product (PlanVenProd) given.
    ''' </summary>
    Public Sub ExcluirPlanProd(ByVal info As Repositorio.PlanVenProdInfo)
        Using oPlanVenProd As New Repositorio.PlanVenProd
            oPlanVenProd.Delete(info)
        End Using
    End Sub

    Public Sub AlterarPlanProd(ByVal info As Repositorio.PlanProdInfo)
        Using oPlanProd As New Repositorio.PlanProd
            oPlanProd.Alter(info)
        End Using
    End Sub

    Public Sub InserirPlanRecProd(ByVal info As Repositorio.PlanRecProdInfo)
        Using oPlanRecProd As New Repositorio.PlanRecProd
            oPlanRecProd.Insert(info)
        End Using
    End Sub

    Public Sub ExcluirPlanRecProd(ByVal info As Repositorio.PlanRecProdInfo)
        Using oPlanRecProd As New Repositorio.PlanRecProd
            oPlanRecProd.Delete(info)
        End Using
    End Sub

    Public Sub InserirVendaPlanejParametro(ByVal info As Repositorio.VendaPlanejParametroInfo)
        Using oParametro As New Repositorio.VendaPlanejParametro
            oParametro.Insert(info)
        End Using
    End Sub

#End Region

    ''' <summary>
    ''' The planned inputs (PlanInsumo) of the given keys "empresa|obra|produto|contrato|item|servico|insumo",
    ''' separated by semicolons.
    ''' </summary>
    Public Function BuscarPlanInsumoPorChavePLConcatenada(ByVal chaves As String) As Repositorio.PlanInsumo
        Dim oPlanInsumo As New Repositorio.PlanInsumo
        Dim parametros As New System.Collections.Specialized.ListDictionary
        Dim condicoes As New List(Of String)
        Try
            For Each chave As String In chaves.Split(";"c).Distinct()
                Dim partes() As String = chave.Trim().Split("|"c)
                If partes.Length < 7 Then Continue For
                Dim i As Integer = condicoes.Count
                parametros.Add(UAUADODBUtil.CriaADODBAParameter("@Emp" & i, SqlDbType.SmallInt), CShort(partes(0)))
                parametros.Add(UAUADODBUtil.CriaADODBAParameter("@Obra" & i, SqlDbType.VarChar, 10), partes(1))
                parametros.Add(UAUADODBUtil.CriaADODBAParameter("@Prod" & i, SqlDbType.Int), CInt(partes(2)))
                parametros.Add(UAUADODBUtil.CriaADODBAParameter("@Cont" & i, SqlDbType.Int), CInt(partes(3)))
                parametros.Add(UAUADODBUtil.CriaADODBAParameter("@Item" & i, SqlDbType.VarChar, 50), partes(4))
                parametros.Add(UAUADODBUtil.CriaADODBAParameter("@Serv" & i, SqlDbType.VarChar, 50), partes(5))
                parametros.Add(UAUADODBUtil.CriaADODBAParameter("@Ins" & i, SqlDbType.VarChar, 50), partes(6))
                condicoes.Add(String.Format("(Empresa_pi = @Emp{0} AND Obra_pi = @Obra{0} AND Prod_pi = @Prod{0} AND Contrato_pi = @Cont{0} " &
                                            "AND Item_pi = @Item{0} AND Serv_pi = @Serv{0} AND CodIns_pi = @Ins{0})", i))
            Next
            If condicoes.Count = 0 Then condicoes.Add("1 = 0")
            oPlanInsumo.LoadFromSql("SELECT * FROM PlanInsumo WHERE " & String.Join(" OR ", condicoes), parametros)
            Return oPlanInsumo
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Deletes from tabela the rows of the input of the work; with colunaMes and a month in mes,
    ''' only that month's.
    ''' </summary>
    Private Sub ExcluirRegistrosDoInsumo(ByVal tabela As String, ByVal colunaEmpresa As String, ByVal colunaObra As String, ByVal colunaInsumo As String,
                                         ByVal empresa As Integer, ByVal obra As String, ByVal insumo As String,
                                         Optional ByVal colunaMes As String = "", Optional ByVal mes As String = "")
        Dim parametros As New System.Collections.Specialized.ListDictionary
        Dim sql As String = "DELETE FROM " & tabela & " WHERE " & colunaEmpresa & " = @Empresa AND " & colunaObra & " = @Obra AND " & colunaInsumo & " = @Insumo"
        parametros.Add(UAUADODBUtil.CriaADODBAParameter("@Empresa", SqlDbType.SmallInt), empresa)
        parametros.Add(UAUADODBUtil.CriaADODBAParameter("@Obra", SqlDbType.VarChar, 10), obra)
        parametros.Add(UAUADODBUtil.CriaADODBAParameter("@Insumo", SqlDbType.VarChar, 50), insumo)
        If colunaMes <> "" AndAlso Not String.IsNullOrEmpty(mes) Then
            sql &= " AND " & colunaMes & " = @Mes"
            parametros.Add(UAUADODBUtil.CriaADODBAParameter("@Mes", SqlDbType.DateTime), CDate(mes))
        End If
        Using oEntidade As New SqlClientEntity
            oEntidade.ExecuteSql(sql, parametros)
        End Using
    End Sub

    ''' <summary>
    ''' Deletes the monthly discounts of the input (InsumoMesDesc); mes "" for every month.
    ''' </summary>
    Public Sub ExlcuirInsumoMesDesc(ByVal empresa As Integer, ByVal obra As String, ByVal insumo As String, ByVal mes As String)
        ExcluirRegistrosDoInsumo("InsumoMesDesc", "Empresa_IDesc", "Obra_IDesc", "InsumoPl_IDesc", empresa, obra, insumo, "PlMes_IDesc", mes)
    End Sub

    ''' <summary>
    ''' Deletes the monthly rows of the input (InsumoMes); mes "" for every month.
    ''' </summary>
    Public Sub ExcluirInsumoMes(ByVal empresa As Integer, ByVal obra As String, ByVal insumo As String, ByVal mes As String)
        ExcluirRegistrosDoInsumo("InsumoMes", "Empresa_insm", "Obra_insm", "CodIns_insm", empresa, obra, insumo, "Mes_insm", mes)
    End Sub

    ''' <summary>
    ''' Deletes the links of the input to sales or receipts (InsVinculo).
    ''' </summary>
    Public Sub ExlcuirInsVinculo(ByVal empresa As Integer, ByVal obra As String, ByVal insumo As String)
        ExcluirRegistrosDoInsumo("InsVinculo", "Empresa_iv", "Obra_iv", "CodIns_Iv", empresa, obra, insumo)
    End Sub

    ''' <summary>
    ''' Deletes the expense links of the input (InsVincDesp).
    ''' </summary>
    Public Sub ExlcuirInsVincDesp(ByVal empresa As Integer, ByVal obra As String, ByVal insumo As String)
        ExcluirRegistrosDoInsumo("InsVincDesp", "Empresa_Ivd", "Obra_Ivd", "CodIns_Ivd", empresa, obra, insumo)
    End Sub

    ''' <summary>
    ''' Deletes the input of the work (Insumos).
    ''' </summary>
    Public Sub ExcluirInsumos(ByVal empresa As Integer, ByVal obra As String, ByVal insumo As String)
        ExcluirRegistrosDoInsumo("Insumos", "Empresa_ins", "Obra_ins", "Cod_ins", empresa, obra, insumo)
    End Sub

    ''' <summary>
    ''' Deletes the SI change history of the input (HistoricoAlteracaoSI).
    ''' </summary>
    Public Sub ExcluirHistoricoSiPorInsumo(ByVal empresa As Integer, ByVal obra As String, ByVal insumo As String)
        ExcluirRegistrosDoInsumo("HistoricoAlteracaoSI", "Empresa_hsi", "Obra_hsi", "Ins_hsi", empresa, obra, insumo)
    End Sub

    ''' <summary>
    ''' The rows of the input in the budget matrix of the planning (CompInsMatriz).
    ''' </summary>
    Public Function ConsultarCompinsMatrizPorInsumo(ByVal empresa As Integer, ByVal obra As String, ByVal insumo As String) As Repositorio.CompInsMatriz
        Dim oCompInsMatriz As New Repositorio.CompInsMatriz
        With oCompInsMatriz.Where
            .Empresa_CinsM.Value = empresa
            .Obra_CinsM.Value = obra
            .Ins_CinsM.Value = insumo
        End With
        oCompInsMatriz.Query.Load("AND")
        Return oCompInsMatriz
    End Function

    ''' <summary>
    ''' The planned product of the contract with its item (PlanProd); no row when there is none.
    ''' </summary>
    Public Function ConsultarPlanProdPorChave(ByVal empresa As Short, ByVal obra As String, ByVal produto As Integer, ByVal contrato As Integer, ByVal item As String) As Repositorio.PlanProd
        Dim oPlanProd As New Repositorio.PlanProd
        With oPlanProd.Where
            .Empresa_ppl.Value = empresa
            .Obra_ppl.Value = obra
            .Prod_ppl.Value = produto
            .Contrato_ppl.Value = contrato
            .Item_ppl.Value = item
        End With
        oPlanProd.Query.Load("AND")
        Return oPlanProd
    End Function

    ''' <summary>
    ''' The planned services of the month (PlanServ) of the given keys
    ''' "empresa|obra|produto|contrato|item|servico||dd/MM/yyyy", separated by commas.
    ''' </summary>
    Public Function ConsultarPlanServPorChaves(ByVal chaves As String) As Repositorio.PlanServ
        Dim oPlanServ As New Repositorio.PlanServ
        Dim parametros As New System.Collections.Specialized.ListDictionary
        Dim condicoes As New List(Of String)
        Try
            For Each chave As String In chaves.Split(","c).Distinct()
                Dim partes() As String = chave.Trim().Split("|"c)
                If partes.Length < 8 Then Continue For
                Dim i As Integer = condicoes.Count
                parametros.Add(UAUADODBUtil.CriaADODBAParameter("@Emp" & i, SqlDbType.SmallInt), CShort(partes(0)))
                parametros.Add(UAUADODBUtil.CriaADODBAParameter("@Obra" & i, SqlDbType.VarChar, 10), partes(1))
                parametros.Add(UAUADODBUtil.CriaADODBAParameter("@Prod" & i, SqlDbType.Int), CInt(partes(2)))
                parametros.Add(UAUADODBUtil.CriaADODBAParameter("@Cont" & i, SqlDbType.Int), CInt(partes(3)))
                parametros.Add(UAUADODBUtil.CriaADODBAParameter("@Item" & i, SqlDbType.VarChar, 50), partes(4))
                parametros.Add(UAUADODBUtil.CriaADODBAParameter("@Serv" & i, SqlDbType.VarChar, 50), partes(5))
                parametros.Add(UAUADODBUtil.CriaADODBAParameter("@Mes" & i, SqlDbType.DateTime),
                               Date.ParseExact(partes(7), "dd/MM/yyyy", Globalization.CultureInfo.InvariantCulture))
                condicoes.Add(String.Format("(Empresa_pls = @Emp{0} AND Obra_pls = @Obra{0} AND Prod_pls = @Prod{0} AND Contrato_pls = @Cont{0} " &
                                            "AND Item_pls = @Item{0} AND Serv_pls = @Serv{0} AND Mes_pls = @Mes{0})", i))
            Next
            If condicoes.Count = 0 Then condicoes.Add("1 = 0")
            oPlanServ.LoadFromSql("SELECT * FROM PlanServ WHERE " & String.Join(" OR ", condicoes), parametros)
            Return oPlanServ
        Catch ex As Exception
            Throw
        End Try
    End Function

    Public Sub InserirPlanServ(ByVal info As Repositorio.PlanServInfo)
        Using oPlanServ As New Repositorio.PlanServ
            oPlanServ.Insert(info)
        End Using
    End Sub

    ''' <summary>
    ''' The pending SIs (SiPend) of the other inputs of the same planned service in the month: the
    ''' sources a transfer of budget to insumoDestino can draw on.
    ''' </summary>
    Public Function ConsultarSiPendInsumosMesmoServico(ByVal empresa As Short, ByVal obra As String, ByVal produto As Integer, ByVal contrato As Integer,
                                                       ByVal item As String, ByVal servico As String, ByVal mes As Date, ByVal insumoDestino As String) As Repositorio.SiPend
        Dim oSiPend As New Repositorio.SiPend
        Try
            With oSiPend.Where
                .Empresa_si.Value = empresa
                .Obra_si.Value = obra
                .Prod_si.Value = produto
                .Contrato_si.Value = contrato
                .Item_si.Value = item
                .Comp_si.Value = servico
                .PlMes_si.Value = mes
                .Ins_si.Value = insumoDestino
                .Ins_si.Operator = WhereParameter.Operand.NotEqual
            End With
            oSiPend.Query.Load("AND")
            Return oSiPend
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' The quantity of the service already tracked (AcServico) in the month, 0 when none was.
    ''' </summary>
    Public Function ConsultarQtdeAcompServico(ByVal empresa As Integer, ByVal obra As String, ByVal contrato As Integer, ByVal produto As Integer,
                                              ByVal item As String, ByVal servico As String, ByVal mes As Date) As Double
        Dim oAcServico As New Repositorio.AcServico
        Dim parametros As New System.Collections.Specialized.ListDictionary
        Try
            With parametros
                .Add(Repositorio.AcServico.Parameters.Empresa_acs, empresa)
                .Add(Repositorio.AcServico.Parameters.Obra_acs, obra)
                .Add(Repositorio.AcServico.Parameters.Contrato_acs, contrato)
                .Add(Repositorio.AcServico.Parameters.Prod_acs, produto)
                .Add(Repositorio.AcServico.Parameters.Item_acs, item)
                .Add(Repositorio.AcServico.Parameters.Serv_acs, servico)
                .Add(Repositorio.AcServico.Parameters.Mes_acs, mes)
            End With
            oAcServico.LoadFromSql(String.Format("SELECT COALESCE(SUM(Qtde_acs), 0) AS Qtde_acs FROM AcServico " &
                                                 "WHERE Empresa_acs = {0} AND Obra_acs = {1} AND Contrato_acs = {2} AND Prod_acs = {3} " &
                                                 "AND Item_acs = {4} AND Serv_acs = {5} AND Mes_acs = {6}",
                                                 Repositorio.AcServico.Parameters.Empresa_acs.Name, Repositorio.AcServico.Parameters.Obra_acs.Name,
                                                 Repositorio.AcServico.Parameters.Contrato_acs.Name, Repositorio.AcServico.Parameters.Prod_acs.Name,
                                                 Repositorio.AcServico.Parameters.Item_acs.Name, Repositorio.AcServico.Parameters.Serv_acs.Name,
                                                 Repositorio.AcServico.Parameters.Mes_acs.Name), parametros)
            If oAcServico.RowCount = 0 OrElse IsDBNull(oAcServico.GetColumn("Qtde_acs")) Then Return 0
            Return CDbl(oAcServico.GetColumn("Qtde_acs"))
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' The first month in which the service is planned (PlanServ) after the last month closed
    ''' (Volta) for the work; every planned month counts when none is closed. Date.MinValue when
    ''' the service has no planned month after the closing.
    ''' </summary>
    Public Function RetornarPrimeiroMesServicoAposFechamentoMesObraPorChave(ByVal empresa As Integer, ByVal obra As String, ByVal produto As Integer,
                                                                            ByVal contrato As Integer, ByVal item As String, ByVal servico As String) As Date
        Dim oPlanServ As New Repositorio.PlanServ
        Dim parametros As New System.Collections.Specialized.ListDictionary
        Dim strSQL As New System.Text.StringBuilder
        Try
            With parametros
                .Add(Repositorio.PlanServ.Parameters.Empresa_pls, empresa)
                .Add(Repositorio.PlanServ.Parameters.Obra_pls, obra)
                .Add(Repositorio.PlanServ.Parameters.Prod_pls, produto)
                .Add(Repositorio.PlanServ.Parameters.Contrato_pls, contrato)
                .Add(Repositorio.PlanServ.Parameters.Item_pls, item)
                .Add(Repositorio.PlanServ.Parameters.Serv_pls, servico)
            End With
            With strSQL
                .Append("SELECT TOP 1 Mes_pls FROM PlanServ ")
                .AppendFormat("WHERE Empresa_pls = {0} AND Obra_pls = {1} ", Repositorio.PlanServ.Parameters.Empresa_pls.Name, Repositorio.PlanServ.Parameters.Obra_pls.Name)
                .AppendFormat("AND Prod_pls = {0} AND Contrato_pls = {1} ", Repositorio.PlanServ.Parameters.Prod_pls.Name, Repositorio.PlanServ.Parameters.Contrato_pls.Name)
                .AppendFormat("AND Item_pls = {0} AND Serv_pls = {1} ", Repositorio.PlanServ.Parameters.Item_pls.Name, Repositorio.PlanServ.Parameters.Serv_pls.Name)
                .Append("AND Mes_pls > COALESCE((SELECT MAX(Mes_vo) FROM Volta WHERE Empresa_vo = Empresa_pls AND Obra_vo = Obra_pls), '19000101') ")
                .Append("ORDER BY Mes_pls")
            End With
            oPlanServ.LoadFromSql(strSQL.ToString, parametros)
            If oPlanServ.RowCount = 0 Then Return Date.MinValue
            Return oPlanServ.Mes_pls
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Saves the changes to the planned input of the month (CompIns).
    ''' </summary>
    Public Sub AtualizarCompins(ByVal info As Repositorio.CompInsInfo)
        Using oCompIns As New Repositorio.CompIns
            oCompIns.Alter(info)
        End Using
    End Sub

    ''' <summary>
    ''' The team productivity that divides the service quantity of an input in the SIs: the
    ''' service's ProdEq_plt (PlanTotal) when the input is of type 1 or 2 and the productivity is
    ''' above zero, 1 otherwise (as in the SI projection).
    ''' </summary>
    Public Function ConsultarProducaoEquipeSI(ByVal empresa As Integer, ByVal obra As String, ByVal item As String, ByVal contrato As Integer,
                                              ByVal produto As Integer, ByVal servico As String, ByVal insumo As String) As Double
        Dim oInsumos As New Repositorio.Insumos
        Try
            Dim planTotal As Repositorio.PlanTotalInfo = ConsultarPlanTotalPorChave(empresa, obra, item, servico, produto, contrato)
            If planTotal Is Nothing OrElse planTotal.ProdEq_plt <= 0 Then Return 1
            oInsumos.LoadByPrimaryKey(insumo, CShort(empresa), obra)
            If oInsumos.RowCount = 0 Then Return 1
            If oInsumos.Tipo_ins = 1 OrElse oInsumos.Tipo_ins = 2 Then Return planTotal.ProdEq_plt
            Return 1
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' The description of the item of the planning (the PlanTotal line of the item with no service,
    ''' under which its services stand); an empty string when the item has none.
    ''' </summary>
    Public Function BuscarDescricaoItemPaiPl(ByVal empresa As Integer, ByVal obra As String, ByVal contrato As Integer, ByVal produto As Integer, ByVal item As String) As String
        Dim parametros As New System.Collections.Specialized.ListDictionary
        parametros.Add(Repositorio.PlanTotal.Parameters.Empresa_plt, empresa)
        parametros.Add(Repositorio.PlanTotal.Parameters.Obra_plt, obra)
        parametros.Add(Repositorio.PlanTotal.Parameters.Contrato_plt, contrato)
        parametros.Add(Repositorio.PlanTotal.Parameters.Prod_plt, produto)
        parametros.Add(Repositorio.PlanTotal.Parameters.Item_plt, item)
        Using oPlanTotal As New Repositorio.PlanTotal
            oPlanTotal.LoadFromSql("SELECT TOP 1 Descr_plt FROM PlanTotal WHERE Empresa_plt = @Empresa_plt AND Obra_plt = @Obra_plt " &
                                   "AND Contrato_plt = @Contrato_plt AND Prod_plt = @Prod_plt AND Item_plt = @Item_plt AND ISNULL(Serv_plt, '') = ''", parametros)
            If oPlanTotal.RowCount = 0 OrElse oPlanTotal.IsColumnNull("Descr_plt") Then Return ""
            Return oPlanTotal.Descr_plt & ""
        End Using
    End Function

End Class
