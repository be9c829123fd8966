' Handles several jobs for construction works (obras). It sends insert and update events to a
' subscribed webhook on a background task, and it saves or reads the financing contract linked to
' an obra. It lists the open months of an obra and builds address strings of at most 150
' characters for an obra, a company or a paying or invoiced person. It trims curve rows that fall
' outside a new date range. It also produces the month list and the product query used by
' multi-obra screens, and the product query depends on a filter table that CarregarProdutos
' creates.
Imports System.Text
Imports Talledex.UAU.Api
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.Injector.Clientes

Partial Public Class GerObras

#Region "Webhook"

    ''' <summary>
    ''' Looks up a subscription for "insert_obra" and returns without touching the obra when there
    ''' is none. Otherwise it loads the obra through ConsultarObrasWebhook and, if a row exists,
    ''' fills a WebhookClasses instance and starts its invocation on a task that is never awaited.
    ''' Any exception, including one from the lookup, is swallowed so the caller carries on.
    ''' </summary>
    Public Sub DispararWebhookInsertObra(empresa As Integer, obra As String)

        Try
            Dim Belterio_Desenvolvimento_Webhook_Insert_Obra As New WebhookClasses()
            Dim oWebhook = FabricaServicos.CriarInstanciaObjeto(Of Interfaces.Infra.Webhook.IWebhookUAU)
            Dim oObras = New Obras

            'Consulta Se Existe Assinatura Webhook
            Dim consultarWebhook = oWebhook.ConsultarWebhookPorNomeEvento(Of DTOWebhookEvento)("insert_obra")

            'Se Nao Estiver Cadastrado Webhook Nao Executa
            If consultarWebhook Is Nothing Then Exit Sub

            'Consulta Obra
            oObras = Me.ConsultarObrasWebhook(empresa, obra)

            'Se Possuir Registro e Webhook Cadastrado
            If oObras.DefaultView.RecordCount > 0 Then

                'Enviar Para O Webhook
                Belterio_Desenvolvimento_Webhook_Insert_Obra.ServicesClientCore = FabricaServicos.CriarInstanciaObjeto(Of Interfaces.Infra.Webhook.IWebhookServicesClientCore)
                ' The loaded view is converted to a DataTable that becomes the payload of the
                ' webhook object.
                Belterio_Desenvolvimento_Webhook_Insert_Obra.LinhaObra = MetodosGerais.RetornaDataTable(oObras.DefaultView, "obra")
                ' The event name matches the subscription lookup. All three properties must be set
                ' before StartNew, because the task runs the invoke method on this same instance.
                Belterio_Desenvolvimento_Webhook_Insert_Obra.Evento = "insert_obra"

                'Configurando Thread Separada Para Executar As Chamadas De APis
                Task.Factory.StartNew(AddressOf Belterio_Desenvolvimento_Webhook_Insert_Obra.ComecarInvocarBelterioDesenvolvimentoWebhook)
            End If
        Catch ex As Exception
            'Nao Acontece Nada O erro Eh Ignorado Para A Aplicacao Prosseguir Normalmente
        End Try

    End Sub

    ''' <summary>
    ''' Follows the same flow as DispararWebhookInsertObra but for the "update_obra" event, so
    ''' changes to one usually belong in both.
    ''' </summary>
    Public Sub DispararWebhookUpdateObra(empresa As Integer, obra As String)
        Try
            Dim Belterio_Desenvolvimento_Webhook_Update_Obra As New WebhookClasses()
            Dim oWebhook = FabricaServicos.CriarInstanciaObjeto(Of Interfaces.Infra.Webhook.IWebhookUAU)
            Dim oObras = New Obras

            'Consulta Se Existe Assinatura Webhook
            Dim consultarWebhook = oWebhook.ConsultarWebhookPorNomeEvento(Of DTOWebhookEvento)("update_obra")

            'Se Nao Estiver Cadastrado Webhook Nao Executa
            If consultarWebhook Is Nothing Then Exit Sub

            'Consulta Obra
            oObras = Me.ConsultarObrasWebhook(empresa, obra)

            'Se Possuir Registro e Webhook Cadastrado
            If oObras.DefaultView.RecordCount > 0 Then

                'Enviar Para O Webhook
                Belterio_Desenvolvimento_Webhook_Update_Obra.ServicesClientCore = FabricaServicos.CriarInstanciaObjeto(Of Interfaces.Infra.Webhook.IWebhookServicesClientCore)
                ' The obra row is copied into a DataTable before the task starts, so the
                ' background call does not depend on oObras afterwards.
                Belterio_Desenvolvimento_Webhook_Update_Obra.LinhaObra = MetodosGerais.RetornaDataTable(oObras.DefaultView, "obra")
                Belterio_Desenvolvimento_Webhook_Update_Obra.Evento = "update_obra"

                'Configurando Thread Separada Para Executar As Chamadas De APis
                Task.Factory.StartNew(AddressOf Belterio_Desenvolvimento_Webhook_Update_Obra.ComecarInvocarBelterioDesenvolvimentoWebhook)
            End If
        Catch ex As Exception
            'Nao Acontece Nada O erro Eh Ignorado Para A Aplicacao Prosseguir Normalmente
        End Try
    End Sub

#End Region


    ''' <summary>
    ''' Inserts or updates the single ObraVenda row for the empresa/obra pair so that it holds
    ''' contratoFinanciamento. Exceptions are rethrown unchanged.
    ''' </summary>
    Public Sub GravarObraVenda(empresa As Short, obra As String, contratoFinanciamento As String)
        Dim oObraVenda As New ObraVenda

        Try
            ' Single quotes in obra are doubled, so a code such as A'B becomes 'A''B' in the SQL
            ' literal. Empresa is a Short and is written as a plain number.
            oObraVenda.LoadFromSql(String.Format("SELECT * FROM ObraVenda WHERE Empresa_obrv = {0} AND Obra_obrv = '{1}'", empresa, Replace(obra, "'", "''")))

            ' No row yet means a new row is added. Otherwise the first loaded row is updated in
            ' place.
            If oObraVenda.RowCount = 0 Then
                'Como não existe, portanto, inserir, gravar via SQL, contratos na obra com contrato de financiamento da ag. nacional

                Dim oObraVendaInfo As New ObraVendaInfo
                oObraVendaInfo.Empresa_obrv = empresa
                oObraVendaInfo.Obra_obrv = obra
                oObraVendaInfo.ContratoFinanciamento_obrv = contratoFinanciamento
                oObraVenda.AddNew(oObraVendaInfo)
                oObraVenda.Save()
            Else
                'Atualizar antigo contrato com, possíveis modificações
                oObraVenda.ContratoFinanciamento_obrv = contratoFinanciamento
                ' Only the contract column is changed before GetInfoData snapshots the current row
                ' for Alter.
                oObraVenda.Alter(oObraVenda.GetInfoData())
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Parameters are untyped, so obra goes through CStr before its quotes are doubled. The
    ''' recordset is returned as is and is at EOF when no row matches.
    ''' </summary>
    Public Function retornarObraVenda(empresa, obra) As UAUADODB.Recordset
        Dim oObraVenda = New ObraVenda()
        Try
            Return oObraVenda.LoadSqlRecordset(String.Format("SELECT * FROM ObraVenda WHERE Empresa_obrv = {0} AND Obra_obrv = '{1}'", empresa, Replace(CStr(obra), "'", "''")))
        Catch ex As Exception
            Throw
        End Try
    End Function


    ''' <summary>
    ''' Returns the first day of every month between the obra's start and end that has no closed
    ''' month recorded in Volta. The input is a comma-separated empresa-obra list resolved by
    ''' fn_ListEmpObr. An empty list comes back when the query returns no rows.
    ''' </summary>
    Public Function ConsultarMesesAbertosPorEmpresaObra(empresaObra As String) As List(Of Date)
        Dim sqlComando As New StringBuilder
        Dim oObras As New Obras
        Dim item As New MesesAbertosPorObra
        Dim recordsObras As UAUADODB.Recordset
        Dim retorno As New List(Of Date)
        Try

            sqlComando.AppendLine("SELECT obras.dtini_obr AS DataInicio, obras.dtfim_obr AS DataFinal, Volta.Mes_vo AS DataMesFechado  ")
            sqlComando.AppendLine("FROM Obras ")
            sqlComando.AppendLine("INNER JOIN Empresas ON Empresas.Codigo_emp = Obras.Empresa_obr ")
            ' Quotes in the list are doubled before it is embedded as the function's string
            ' argument.
            sqlComando.AppendLine(String.Format("INNER JOIN dbo.fn_ListEmpObr('{0}', ',') AS ObrSel ", Replace(empresaObra, "'", "''")))
            sqlComando.AppendLine(" ON ObrSel.Empresa = Obras.Empresa_obr AND ObrSel.obra = Obras.cod_obr ")
            ' The LEFT JOIN produces one row per closed month, or a single row with a NULL month
            ' when the obra has none.
            sqlComando.AppendLine("LEFT JOIN Volta ON Volta.Empresa_vo = Obras.Empresa_obr AND Volta.Obra_vo = Obras.cod_obr ")
            sqlComando.AppendLine("ORDER BY Volta.Mes_vo ASC;")

            recordsObras = oObras.LoadSqlRecordset(sqlComando.ToString())

            If recordsObras.EOF = False Then

                ' The closed-month list is created only after a row is known to exist, and every
                ' row read adds to it.
                item.DataMesFechado = New List(Of Date)
                Do While recordsObras.EOF() = False

                    ' Start and end are reassigned on each row, so after the loop they hold the
                    ' values from the last row read.
                    item.DataInicio = recordsObras.Fields("DataInicio").Value()
                    item.DataFinal = recordsObras.Fields("DataFinal").Value()

                    ' NULL months from the LEFT JOIN are skipped, so an obra with no closed months
                    ' has every month in its range returned as open.
                    If IsDBNull(recordsObras.Fields("DataMesFechado").Value()) = False Then
                        item.DataMesFechado.Add(recordsObras.Fields("DataMesFechado").Value())
                    End If

                    recordsObras.MoveNext()
                Loop

                ' The start is moved to day 1 so the loop steps month by month. A start on day 15
                ' of month M and an end on day 10 of month M+2 yields day 1 of M, M+1 and M+2,
                ' since day 1 of M+2 is still before the end.
                Dim date0 As Date = New Date(item.DataInicio.Year, item.DataInicio.Month, 1)
                Do While date0 <= item.DataFinal

                    Dim DataCurva = New Date(date0.Year, date0.Month, 1)

                    ' A month is excluded only when a Volta date equals that day-1 date exactly.
                    If (item.DataMesFechado.Any(Function(x) x = DataCurva) = False) Then
                        retorno.Add(DataCurva)
                    End If

                    date0 = date0.AddMonths(1)
                Loop

            End If

        Catch ex As Exception
            Throw
        End Try

        Return retorno

    End Function

    ''' <summary>
    ''' Dispatches on tipo. tipoObra returns the obra's delivery address, tipoEmpresa builds the
    ''' address from the company record, and the paying and invoiced types delegate to
    ''' BuscaDadosEmpOC with 0 or 1. Any other tipo returns an empty string, and every result is cut
    ''' to 150 characters.
    ''' </summary>
    Public Function BuscaDadosObrEmp(tipo As EnumTipoBuscaEndereco, codigoEmpresa As Short, codigoObra As String, tipoEndereco As Integer, Optional codEmpresaPagadora As String = "", Optional codEmpresaFaturada As String = "", Optional buscaEmpDefault As Boolean = False) As String

        Dim fmt As New FormatarUtil
        Dim ger As New GerObras
        Dim gerEmp As New GerEmpresas
        Dim objEmp As New Repositorio.Empresas
        Dim enderecoEmp As String = ""

        Try
            ' Nothing is turned into an empty string, because BuscaDadosEmpOC reads
            ' codigoObra.Length.
            If IsNothing(codigoObra) Then
                codigoObra = String.Empty
            End If

            If tipo = EnumTipoBuscaEndereco.tipoObra Then
                ' A tipoEndereco of 1 passes True and every other value passes False.
                enderecoEmp = ger.ConsultarEnderecoEntregaDaObra(codigoEmpresa, codigoObra, IIf(tipoEndereco = 1, True, False))
            ElseIf tipo = EnumTipoBuscaEndereco.tipoEmpresa Then
                ' When no company is found the address stays empty.
                objEmp = gerEmp.ConsultarEmpresaChave(codigoEmpresa)

                If objEmp IsNot Nothing Then
                    Dim fone_emp As String = MetodosGerais.ValidaTextoSomenteNumeros(objEmp.Fone_emp)
                    Dim fax_emp As String = MetodosGerais.ValidaTextoSomenteNumeros(objEmp.Fax_emp)

                    ' Optional parts are appended only when non-blank: " Nº. n, ", " - UF, ", the
                    ' formatted CEP and the phone or fax labels. Digits-only numbers of up to 8
                    ' digits use ####-#### and longer ones use #####-####, so 912345678 becomes
                    ' 91234-5678. CDec drops leading zeros.
                    enderecoEmp = String.Format("{0}{1}", objEmp.Endereco_emp, If(Trim(objEmp.NumEnd_emp) <> "", String.Format(" Nº. {0}, ", objEmp.NumEnd_emp), "")) _
                                  + String.Format("{0} {1}", objEmp.Setor_emp, Trim(objEmp.Cidade_emp)) _
                                  + String.Format("{0}", If(Trim(objEmp.UF_emp) <> "", String.Format(" - {0}, ", objEmp.UF_emp), "")) _
                                  + String.Format("{0}", If(Trim(objEmp.CEP_emp) <> "", String.Format("CEP: {0}", fmt.FormatarCEP(objEmp.CEP_emp)), "")) _
                                  + String.Format("{0}", If(Trim(objEmp.DDDFone_Emp) <> "", String.Format(" Fone: ({0}) ", objEmp.DDDFone_Emp), "")) _
                                  + String.Format("{0}", If(Trim(fone_emp) <> "", String.Format("{0}", Format(CDec(fone_emp), If(Len(fone_emp) <= 8, "####-####", "#####-####"))), "")) _
                                  + String.Format("{0}", If(Trim(objEmp.DDDFax_Emp) <> "", String.Format(" Fax: ({0}) ", objEmp.DDDFax_Emp), "")) _
                                  + String.Format("{0}", If(Trim(fax_emp) <> "", String.Format("{0}", Format(CDec(fax_emp), If(Len(fax_emp) <= 8, "####-####", "#####-####"))), ""))
                End If
            ElseIf tipo = EnumTipoBuscaEndereco.tipoEmpresaPagadora Then
                ' enderecoEmp is passed ByRef and filled by BuscaDadosEmpOC. It stays empty if
                ' that method exits early.
                ger.BuscaDadosEmpOC(MetodosGerais.SeparaCodigo(codEmpresaPagadora, ""), codigoEmpresa, codigoObra, 0, enderecoEmp, buscaEmpDefault)
            ElseIf tipo = EnumTipoBuscaEndereco.tipoEmpresaFaturada Then
                ger.BuscaDadosEmpOC(MetodosGerais.SeparaCodigo(codEmpresaFaturada, ""), codigoEmpresa, codigoObra, 1, enderecoEmp, buscaEmpDefault)
            End If

            ' Mid returns the whole string when it is shorter than 150 characters and the first
            ' 150 characters otherwise.
            Return Mid(enderecoEmp, 1, 150)

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Writes the address and phones of a person into endereco, limited to 150 characters. When
    ''' codigoPessoa is empty and buscaEmpDefault is set, the person is taken from the obra's paying
    ''' or invoiced company. If no person or address is found, endereco is left untouched.
    ''' </summary>
    Public Sub BuscaDadosEmpOC(codigoPessoa As String, codigoEmpresa As Short, codigoObra As String, tipoEmpresa As Integer, ByRef endereco As String, Optional buscaEmpDefault As Boolean = False)
        Dim fmt As New FormatarUtil
        Dim ger As New GerPessoas
        Dim objEndPes As New Repositorio.PesEndereco
        Dim objObra As New Repositorio.Obras
        Dim regTelefones As UAUADODB.Recordset
        Dim telefonePrincipal As New Repositorio.PesTel

        Dim foneEmp As String = ""
        Dim faxEmp As String = ""
        Dim foneFaxEmp As String = ""
        Dim sqlComando As String

        Try

            ' The fallback to the obra's company applies only when the caller passed no person
            ' code.
            If codigoPessoa.Length = 0 Then

                If buscaEmpDefault = True Then
                    'Se não existir a empresa pagadora ou faturada, buscar empresa proprietária da obra
                    If codigoObra.Length > 0 Then
                        objObra = Me.ConsultarObraPorChave(codigoEmpresa, codigoObra)

                        ' A tipoEmpresa of 0 selects the paying company and any other value
                        ' selects the invoicing company.
                        If tipoEmpresa = 0 Then
                            codigoPessoa = objObra.EmpPaga_obr
                        Else
                            codigoPessoa = objObra.EmpFatura_obr
                        End If
                    End If
                End If

                ' The code is still empty when there is no fallback or the obra has no company, so
                ' nothing is written.
                If codigoPessoa.Length = 0 Then
                    Exit Sub
                End If
            End If

            ' CInt requires a numeric code, and a non-numeric one raises a conversion error that
            ' is rethrown.
            objEndPes = ger.ConsultarEnderecoPorPessoa(CInt(codigoPessoa))

            ' A person without an address row leaves endereco unchanged, even if phones exist.
            If objEndPes.RowCount = 0 Then
                Exit Sub
            End If

            ' Only phone types 1 and 4 are read. Type 1 fills the phone and any other type read
            ' fills the fax.
            sqlComando = String.Format("SELECT ddd_tel, fone_tel, tipo_tel FROM PESTEL WHERE tipo_tel IN (1,4) AND Pes_tel = {0}", codigoPessoa)

            regTelefones = telefonePrincipal.LoadSqlRecordset(sqlComando)

            If (regTelefones.EOF = False) Then
                Do While Not regTelefones.EOF
                    ' A NULL number becomes an empty string before non-digits are removed.
                    foneFaxEmp = MetodosGerais.ValidaTextoSomenteNumeros(If(IsDBNull(regTelefones.Fields("fone_tel").Value) = True, "", regTelefones.Fields("fone_tel").Value))

                    ' When several rows share a type, the last one read overwrites the earlier
                    ' ones.
                    If regTelefones.Fields("tipo_tel").Value = "1" Then
                        ' The result is the DDD, a space and the masked number, so DDD 11 with
                        ' 12345678 gives "11 1234-5678".
                        foneEmp = String.Format("{0}", regTelefones.Fields("ddd_tel").Value & Space(1) & Format(CDec(foneFaxEmp), If(Len(foneFaxEmp) <= 8, "####-####", "#####-####")))
                    Else
                        faxEmp = String.Format("{0}", regTelefones.Fields("ddd_tel").Value & Space(1) & Format(CDec(foneFaxEmp), If(Len(foneFaxEmp) <= 8, "####-####", "#####-####")))
                    End If
                    regTelefones.MoveNext()
                Loop
            End If

            ' Parts are joined by single spaces and each missing part is replaced by a space, so
            ' gaps can contain several spaces.
            endereco = String.Format("{0}", objEndPes.Endereco_pend & Space(1) & objEndPes.ComplEndereco_pend) _
                      + Space(1) _
                      + String.Format("{0}", If(objEndPes.NumEnd_pend.Length > 0, "N° " + objEndPes.NumEnd_pend, " ")) _
                      + Space(1) _
                      + String.Format("{0}", objEndPes.Bairro_pend) _
                      + Space(1) _
                      + String.Format("{0}", objEndPes.Cidade_pend) _
                      + Space(1) _
                      + String.Format("{0}", If(objEndPes.UF_pend.Length > 0, " - " + objEndPes.UF_pend, " ")) _
                      + Space(1) _
                      + String.Format("{0}", If(objEndPes.CEP_pend.Length > 0, "CEP: " + fmt.FormatarCEP(objEndPes.CEP_pend), " ")) _
                      + Space(1) _
                      + String.Format("{0}", If(foneEmp.Length > 0, "Fone: " + foneEmp, " ")) _
                      + Space(1) _
                      + String.Format("{0}", If(faxEmp.Length > 0, "Fax " + faxEmp, " "))

            ' The result is cut to the first 150 characters, as in BuscaDadosObrEmp.
            endereco = Mid(endereco, 1, 150)

        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Reads the first and last month stored in CurvaObraPercentual for the obra. It deletes rows
    ''' before a later new start and rows after an earlier new end from both the history table and
    ''' the main table. Widening the range deletes nothing, and errors propagate to the caller.
    ''' </summary>
    Public Sub AjustaCurvaObra(empresa As Integer, obra As String, dataIniAtual As Date, dataFimAtual As Date)

        Dim sqlOpe As String
        Dim obrasSql As New Obras
        Dim reg As UAUADODB.Recordset
        Dim dataIni As Date
        Dim dataFim As Date

        ' MIN and MAX without GROUP BY always return exactly one row.
        sqlOpe = String.Format("SELECT MIN(Mes_cop) AS dataIni, MAX(Mes_cop) AS dataFim FROM CurvaObraPercentual WHERE Empresa_cop = {0} AND Obra_cop = '{1}'", empresa, Replace(obra, "'", "''"))

        reg = obrasSql.LoadSqlRecordset(sqlOpe)

        If reg.EOF = False Then
            ' Both values are NULL when the obra has no curve rows, and in that case nothing is
            ' deleted.
            If Not (reg.Fields("dataIni").Value Is DBNull.Value And reg.Fields("dataFim").Value Is DBNull.Value) Then

                dataIni = CDate(reg.Fields("dataIni").Value)
                dataFim = CDate(reg.Fields("dataFim").Value)

                ' With a stored first month of M and a new start in M+2, months M and M+1 are
                ' deleted. The comparison is strict, so a month equal to the new start is kept.
                If dataIniAtual > dataIni Then
                    ' History rows are deleted in the same batch, just before the main rows.
                    sqlOpe = String.Format("DELETE FROM CurvaObraPercentualHist WHERE Empresa_coph = {0} AND Obra_coph = '{1}' AND Mes_coph < '{2}';
                              DELETE FROM CurvaObraPercentual WHERE Empresa_cop = {3} AND Obra_cop = '{4}' AND Mes_cop < '{5}';", empresa, Replace(obra, "'", "''"), dataIniAtual, empresa, Replace(obra, "'", "''"), dataIniAtual)

                    obrasSql.ExecuteSql(sqlOpe)

                End If

                ' With a stored last month of M+5 and a new end in M+3, months M+4 and M+5 are
                ' removed from both tables.
                If dataFimAtual < dataFim Then
                    sqlOpe = String.Format("DELETE FROM CurvaObraPercentualHist WHERE Empresa_coph = {0} AND Obra_coph = '{1}' AND Mes_coph > '{2}';
                              DELETE From CurvaObraPercentual Where Empresa_cop = {3} And Obra_cop = '{4}' AND Mes_cop > '{5}';", empresa, Replace(obra, "'", "''"), dataFimAtual, empresa, Replace(obra, "'", "''"), dataFimAtual)

                    obrasSql.ExecuteSql(sqlOpe)
                End If

            End If
        End If

    End Sub

    ''' <summary>
    ''' Monta um periodo valido (Months) para uma obra ou muitas obras, ficando de acordo com as opções e padrão do QbeDate
    ''' </summary>
    ''' <param name="strEmpObra">Obras "1-01,1-02" </param>
    ''' <param name="bytTipo">Pode receber: 1 - Ignora meses fechados</param>
    Public Function PeriodoMultObra(ByVal strEmpObra As String, ByVal bytTipo As Byte) As String
        ' The result is a comma-separated string of month dates, or an empty string when no month
        ' is produced.
        Dim vtetData As String
        Dim objObras As New Repositorio.Obras
        Dim lst As New List(Of Date)

        Try

            ' Takes the earliest start and latest end across the selected obras. spt_values
            ' numbers of type 'P' generate day 1 of each month from the start month up to the last
            ' day of the end month, so a start in mid-M and an end in mid-M+2 give three rows.
            Dim vstrCom =
                String.Format(" select MesesServico.IntervalDate
                  from (
	                  SELECT
		                  MIN(dtini_obr) dtini_obr
	                     ,MAX(dtfim_obr) dtfim_obr
	                  FROM Obras WITH (NOLOCK)
	                  WHERE {0}
                  ) Obras
                  CROSS APPLY(
		                  SELECT DATEADD(MONTH, Number, DateAdd(Month, DateDiff(Month, 0, Obras.dtini_obr), 0)) AS IntervalDate
		                  From master..spt_values
		                  Where Type = 'P'
                          And DateAdd(Month, Number, DateAdd(Month, DateDiff(Month, 0, Obras.dtini_obr), 0)) <= DateAdd(Month, DateDiff(Month, 0, Obras.dtfim_obr) + 1, 0) - 1
	                  ) MesesServico",
                        MontaWhereEmpresaEObras("Empresa_obr", "Cod_obr", strEmpObra))

            ' Only bytTipo 1 adds the closed-month filter, and every other value returns all
            ' months in the range.
            Select Case bytTipo
                Case 1  'Ignora Meses Fechados
                    ' A month is dropped when any selected obra has a Volta row for it.
                    vstrCom +=
                        String.Format(" WHERE MesesServico.IntervalDate NOT IN (SELECT V.Mes_vo 
	                                                                  FROM Volta v 
		                                                              WHERE {0}
		                                                              AND v.Mes_vo = MesesServico.IntervalDate
                                                                      GROUP BY V.Mes_vo) ", MontaWhereEmpresaEObras("Empresa_vo", "Obra_vo", strEmpObra))
            End Select

            ' GROUP BY is appended after the optional WHERE so the SQL stays valid either way. It
            ' collapses duplicate months.
            vstrCom +=
                 String.Format(" GROUP BY MesesServico.IntervalDate ")

            objObras.loadDefaultView(vstrCom)

            If objObras.RowCount = 0 Then
                Return ""
            End If

            ' Each IntervalDate row is read as a Date in the order the rows were returned.
            lst = objObras.GetDataTable("").AsEnumerable() _
                             .Select(Of Date)(Function(row) row.Field(Of Date)("IntervalDate")).ToList()

            ' Dates are joined through Date.ToString, so their text follows the current culture's
            ' format.
            vtetData = String.Join(",", lst.ToArray())

        Catch ex As Exception
            Throw
        End Try

        Return vtetData
    End Function

    ''' <summary>
    ''' Monta a consulta para carregar os produtos de acordo com o a visao da obra/empresa
    ''' informada.
    ''' O Nome da Tabela Virtual utilizada possui seu nome compatilhando com o nome da tabela virtual para 
    ''' carregar as obras/empresa na tela carregada
    ''' </summary>
    ''' <param name="strObraVis">Obra informada na visao como filtro</param>
    ''' <param name="blnSomenteProdutoAtivos">Parametro para indicar se trara somente os produtos ativos</param>
    ''' <returns>Retorna string com comando sql gerado para carrega os produtos</returns>
    Public Function CarregarProdutos(ByVal strObraVis As String, ByVal blnSomenteProdutoAtivos As Boolean, tableName As String) As String
        ' Builds and returns SQL rather than data. When a filter is given, it first rebuilds the
        ' physical table dbo.<tableName> with the empresa/obra pairs, and the returned query joins
        ' to that table. The caller must run the query while the table still exists.
        Dim strComSql As String = ""
        Dim objSqlClient = New Talledex.UAU.DAL.SqlClientEntity()
        Dim objBulkApi = New UAUBulkApi()

        Try

            ' The schema prefix makes OBJECT_ID, DROP and CREATE act on the same dbo table.
            tableName = $"dbo.{tableName}"

            If Trim(strObraVis) <> "" Then

                ' The table is dropped first so repeated calls with the same name start empty. It
                ' is not dropped again here, because the returned query depends on it.
                objSqlClient.ExecuteSql($"IF OBJECT_ID('{tableName}', 'U') IS NOT NULL DROP TABLE {tableName};")
                ' The Obra column uses a case- and accent-insensitive collation.
                objSqlClient.ExecuteSql($"CREATE TABLE {tableName} (Empresa SMALLINT, Obra VARCHAR(5) COLLATE SQL_Latin1_General_CP1_CI_AI);")

                Dim temporaria As DataTable = Me.GerarDataTableFiltroEmpresaObra(strObraVis)
                ' The filter rows from GerarDataTableFiltroEmpresaObra are bulk-loaded into the
                ' table just created.
                objBulkApi.BulkInsert(temporaria, tableName)

                ' The LEFT JOIN keeps products with no linked person, and those show 'Item' as
                ' nome_pes.
                strComSql = " SELECT PlanProd.*, " &
                            "        CASE WHEN CodPes_ppl IS NULL THEN 'Item' ELSE nome_pes END AS nome_pes " &
                            " FROM PlanProd " &
                            " LEFT JOIN Pessoas ON cod_pes = PlanProd.CodPes_ppl " &
                            String.Format(" INNER JOIN {0} F ON PlanProd.Empresa_ppl = F.Empresa AND PlanProd.Obra_ppl = F.Obra ", tableName)

                If blnSomenteProdutoAtivos = True Then
                    ' A NULL AtInat_ppl counts as active, the same as 0.
                    strComSql = strComSql & " WHERE ISNULL(AtInat_ppl, 0) = 0"
                End If

                strComSql = strComSql & " ORDER BY Item_ppl"
            Else
                ' A blank filter returns a query with WHERE 1=2, which has the same columns but
                ' never returns rows, and no table is created.
                strComSql = " SELECT PlanProd.*, " &
                            "        CASE WHEN CodPes_ppl IS NULL THEN 'Item' ELSE nome_pes END AS nome_pes " &
                            " FROM PlanProd " &
                            " LEFT JOIN Pessoas ON cod_pes = PlanProd.CodPes_ppl " &
                            " WHERE 1=2"
            End If

            Return strComSql

        Catch ex As Exception
            Throw
        End Try

    End Function

End Class
