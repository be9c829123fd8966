' Validates and queries inter-project financial transactions built from internal inputs, meaning
' CompIns rows joined to Insumos where the transfer company, project, product and contract are all
' filled, and runs related consistency checks. VerificarTransacaoFinanceiraPorInsumosDaTemp drives
' one path. It reads changed rows through RetornarTransacaoFinanceiraPorInsumosDaTemp, which joins
' a session temp table the caller must already have filled, then checks for a closed month and,
' optionally, for planning at the creditor project. VerificarTransacaoFinanceira and
' ConsultarTransacaoFinanceira assemble the same base SQL with optional filters, and the list
' filters are escaped by EscaparListaTextoIn. VerificarParametrosDeInsumos gathers every missing
' input setting into one message, and the last two queries return payment and revenue rows that
' are inconsistent.
Imports System.Text
Imports Talledex.UAU.Comp
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Repositorio

Partial Public Class GerSi

    ''' <summary>
    ''' Returns Sucesso True with no message when no changed input feeds a financial transaction.
    ''' Otherwise it fails if any transaction month is already closed at the receiving project. When
    ''' verificarPlObraCredora is set, it also fails on the first transaction whose receiving
    ''' project has no product planning for that month. Every path returns a result, and exceptions
    ''' are rethrown unchanged.
    ''' </summary>
    Public Function VerificarTransacaoFinanceiraPorInsumosDaTemp(ByVal empresa As Short, ByVal obra As String, ByVal verificarPlObraCredora As Boolean) As ResultadoExecucao
        Dim resultado As New ResultadoExecucao
        Dim gerVolta As New GerVolta
        Try
            ' Depends on #tabtempimportplan existing in the current database session, because the
            ' query joins it directly.
            Dim transacoes = Me.RetornarTransacaoFinanceiraPorInsumosDaTemp(empresa, obra).GetToList(Of CompinsTransFinanceira)()
            ' An empty list short-circuits here, so neither the closing check nor the planning
            ' check runs.
            If transacoes.Count = 0 Then
                resultado.Sucesso = True
                Return resultado
            End If

            Dim lista = transacoes _
                         .GroupBy(Function(x) (x.EmpTransF_ins,
                                               x.ObraTransF_ins,
                                               x.Mes_cins)) _
                         .Select(Function(w) New CompinsTransFinanceira With {
                                     .EmpTransF_ins = w.Key.EmpTransF_ins,
                                     .ObraTransF_ins = w.Key.ObraTransF_ins,
                                     .Mes_cins = w.Key.Mes_cins}) _
                          .ToList()

            ' Every row is checked, not just the distinct company, project and month keys, so a
            ' closed month at the receiving project sets the message once for each row in that
            ' month.
            For Each trans In transacoes

                ' The closing check is made against the receiving side (EmpTransF_ins and
                ' ObraTransF_ins) with the row's month passed as a culture-dependent short date
                ' string, not against the project being edited.
                If gerVolta.VerificarRealizouFechamento(trans.EmpTransF_ins, trans.ObraTransF_ins, trans.Mes_cins.ToString("d")) Then
                    resultado.Mensagem = $"Existem transações financeiras relacionadas com a obra {trans.Obra_cins}.{Environment.NewLine}{Environment.NewLine}Verifique o mês {trans.Mes_cins.ToString("MM/yyyy")} na obra {trans.ObraTransF_ins}, pois já está fechado."
                End If
            Next

            ' Success is decided only by whether the loop above left a message.
            resultado.Sucesso = resultado.Mensagem.Equals("")

            ' Planning at the receiving project is checked only after the closing check has passed
            ' and only when the caller asks for it.
            If resultado.Sucesso AndAlso verificarPlObraCredora Then
                For Each trans In transacoes
                    Dim empTransFin = trans.EmpTransF_ins
                    Dim obraTransFin = trans.ObraTransF_ins
                    Dim produtoTransFin = trans.ProdTransF_ins
                    Dim contratoTransFin = trans.ContratoTransF_ins
                    Dim mesTransFin = trans.Mes_cins

                    Dim gerPlanejamento As New GerPlanejamento
                    Dim gerObras As New GerObras
                    Dim gerEmpresas As New GerEmpresas

                    ' Zero rows for the receiving company, project, product, contract and month
                    ' means the receiving project has no planning in that period, so the input
                    ' cannot act as an internal one.
                    If gerPlanejamento.ConsultarPlanProdPorPeriodo(empTransFin, obraTransFin, produtoTransFin, contratoTransFin, mesTransFin.ToString("d")).RowCount = 0 Then
                        resultado.Mensagem = $"O insumo {trans.Ins_cins} não pode ser parametrizado como Interno, pois Obra Credora não possui Planejamento."
                        resultado.Mensagem = " "
                        resultado.Mensagem = "Verifique os dados:"
                        resultado.Mensagem = $"Empresa: {trans.EmpTransF_ins} - {gerEmpresas.ConsultarEmpresaChave(trans.EmpTransF_ins).Desc_emp}"
                        resultado.Mensagem = $"Obra: {trans.ObraTransF_ins} - {gerObras.ConsultarObraChave(trans.EmpTransF_ins, trans.ObraTransF_ins).Descr_obr}"
                        resultado.Mensagem = $"Produto: {trans.ProdTransF_ins} - {gerPlanejamento.BuscarDescrProdutoObra(trans.EmpTransF_ins, trans.ObraTransF_ins, trans.ProdTransF_ins, trans.ContratoTransF_ins)}"
                        resultado.Mensagem = $"Contrato {trans.ContratoTransF_ins} - {gerPlanejamento.BuscarDescricaoContratoPlanejamento(trans.EmpTransF_ins, trans.ObraTransF_ins, CShort(trans.ProdTransF_ins), CShort(trans.ContratoTransF_ins))}"
                        resultado.Mensagem = $"Mês: {Format(trans.Mes_cins, "MM/yyyy")}"

                        resultado.Sucesso = False
                        ' Returns on the first transaction that has no planning, so later
                        ' transactions are not examined.
                        Return resultado
                    End If
                Next

                resultado.Sucesso = resultado.Mensagem.Equals("")
            End If
            Return resultado

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Verifica se a transação financeira já foi utilizada para lançar despesa
    ''' </summary>
    ''' <remarks>CompIns</remarks>
    Public Function VerificarTransacaoFinanceira(Empresa As Short, Obra As String, Mes As String, Servico As String, Optional Insumo As String = "") As Repositorio.CompIns
        ' Builds SQL text for inputs that have all four transfer fields set, limited to one
        ' company and project, with optional service, month and input filters.
        Dim Retorno As New Repositorio.CompIns
        Dim SQL As New StringBuilder
        Try
            SQL.AppendLine("SELECT")
            SQL.AppendLine("Empresa_cins, Contrato_cins, Prod_cins, Obra_cins, Comp_cins, Mes_cins, Insumos.EmpTransF_ins, Insumos.ContratoTransF_ins, Insumos.ProdTransF_ins, Insumos.ObraTransF_ins, Ins_cins")
            SQL.AppendLine("FROM CompIns")
            SQL.AppendLine("INNER JOIN Insumos")
            SQL.AppendLine("ON Compins.Empresa_cins = Insumos.Empresa_ins")
            SQL.AppendLine("AND Compins.Obra_cins = Insumos.Obra_ins")
            SQL.AppendLine("AND Compins.Ins_cins = Insumos.Cod_ins")
            SQL.AppendLine("WHERE Insumos.EmpTransF_ins IS NOT NULL")
            SQL.AppendLine("AND Insumos.ObraTransF_ins IS NOT NULL")
            SQL.AppendLine("AND Insumos.ProdTransF_ins IS NOT NULL")
            SQL.AppendLine("AND Insumos.ContratoTransF_ins IS NOT NULL")
            SQL.AppendLine($"AND Compins.Empresa_cins = {Empresa}")
            ' Single quotes are doubled so the project code stays inside one SQL string literal.
            SQL.AppendLine($"AND Compins.Obra_cins = '{Replace(Obra, "'", "''")}'")

            ' A null or empty Servico adds no filter, so every service of the project is included.
            If Not String.IsNullOrEmpty(Servico) Then
                SQL.AppendLine($"AND Compins.Comp_cins = '{Replace(Servico, "'", "''")}'")
            End If

            If Not String.IsNullOrEmpty(Mes) Then
                ' Mes is parsed with the current culture and rewritten in month/day/year order for
                ' the comparison. Text that cannot be parsed throws before any query runs.
                SQL.AppendLine($"AND Compins.Mes_cins = '{Format(DateTime.Parse(Mes), "MM/dd/yyyy")}'")
            End If

            If Not String.IsNullOrEmpty(Insumo) Then
                ' Insumo may hold several codes already joined by ',' (quote, comma, quote). For
                ' example A','B becomes IN ('A','B').
                SQL.AppendLine($"AND Compins.Ins_cins IN ('{EscaparListaTextoIn(Insumo)}')")
            End If

            ' Runs the assembled text and fills Retorno's default view, which is what the caller
            ' reads.
            Retorno.loadDefaultView(SQL.ToString)

            Return Retorno

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Retorna transações financeiras dos insumos alterados na tela de Importação de Planejamento.
    ''' </summary>
    ''' <param name="empresa">Empresa da físcal</param>
    ''' <param name="obra">Obra da fiscal</param>
    ''' <returns>Lista de transações financeiras com insumos alterados</returns>
    ''' <remarks>CompIns</remarks>
    Public Function RetornarTransacaoFinanceiraPorInsumosDaTemp(ByVal empresa As Short, ByVal obra As String) As Repositorio.CompIns
        Dim Retorno As New Repositorio.CompIns
        Dim SQL As New StringBuilder
        Try
            ' Keeps only rows whose coefficient or price in the temp table differs from CompIns,
            ' so unchanged imported lines produce no transaction. The five-column join to the temp
            ' table ties each temp line to exactly one CompIns service, input and month. The GROUP
            ' BY lists every selected column, so it only removes duplicate rows.
            SQL.AppendLine($"SELECT Empresa_cins, Contrato_cins, Prod_cins, Obra_cins, Comp_cins, Mes_cins, Insumos.EmpTransF_ins, Insumos.ContratoTransF_ins, Insumos.ProdTransF_ins, Insumos.ObraTransF_ins, Ins_cins
                            FROM CompIns
                            INNER JOIN {"#tabtempimportplan"} TEMP
                            ON temp.empresa = CompIns.Empresa_cins
                            AND temp.obra = CompIns.Obra_cins
                            AND temp.servico = CompIns.Comp_cins
                            AND temp.insumo = CompIns.Ins_cins
                            AND temp.mes = CompIns.Mes_cins
                            INNER JOIN Insumos
                            ON Compins.Empresa_cins = Insumos.Empresa_ins
                            AND Compins.Obra_cins = Insumos.Obra_ins
                            AND Compins.Ins_cins = Insumos.Cod_ins
                            WHERE Insumos.EmpTransF_ins IS NOT NULL
                            AND Insumos.ObraTransF_ins IS NOT NULL
                            AND Insumos.ProdTransF_ins IS NOT NULL
                            AND Insumos.ContratoTransF_ins IS NOT NULL
                            AND (temp.coeficiente <> CompIns.coef_cins OR temp.preco <> CompIns.preco_cins)
                            AND temp.Empresa = {empresa}
                            AND temp.Obra = '{Replace(obra, "'", "''")}'
                            GROUP BY Empresa_cins, Contrato_cins, Prod_cins, Obra_cins, Comp_cins, Mes_cins, Insumos.EmpTransF_ins, Insumos.ContratoTransF_ins, Insumos.ProdTransF_ins, Insumos.ObraTransF_ins, Ins_cins")

            ' The temp table is session-scoped, so this must run on the same connection that
            ' created and filled it.
            Retorno.loadDefaultView(SQL.ToString)

            Return Retorno
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    '''  Consulta as transações financeiras que envolvem 2 obras que possuem os insumos internos
    ''' </summary>
    ''' <param name="empresa">Empresa da físcal</param>
    ''' <param name="obra">Obra da fiscal</param>
    ''' <param name="meses">Meses selecionados para filtro</param>
    ''' <param name="servicos">Serviços selecionados para filtro</param>
    ''' <param name="insumos">Insumos selecionados para filtro</param>
    ''' <returns>Transações Financeiras que envolvam 2 obras que possuem os insumos internos</returns>
    ''' <remarks>CompIns</remarks>
    Public Function ConsultarTransacaoFinanceira(empresa As Short, obra As String, meses As String, servicos As String, Optional insumos As String = "") As Repositorio.CompIns
        ' Same base query as VerificarTransacaoFinanceira, except that services, months and inputs
        ' are all IN lists. Months are compared as the text the caller supplies and are not
        ' parsed.
        Dim Retorno As New Repositorio.CompIns
        Dim SQL As New StringBuilder
        Try
            SQL.AppendLine("SELECT")
            SQL.AppendLine("Empresa_cins, Contrato_cins, Prod_cins, Obra_cins, Comp_cins, Mes_cins, Insumos.EmpTransF_ins, Insumos.ContratoTransF_ins, Insumos.ProdTransF_ins, Insumos.ObraTransF_ins, Ins_cins")
            SQL.AppendLine("FROM CompIns")
            SQL.AppendLine("INNER JOIN Insumos")
            SQL.AppendLine("ON Compins.Empresa_cins = Insumos.Empresa_ins")
            SQL.AppendLine("AND Compins.Obra_cins = Insumos.Obra_ins")
            SQL.AppendLine("AND Compins.Ins_cins = Insumos.Cod_ins")
            SQL.AppendLine("WHERE Insumos.EmpTransF_ins IS NOT NULL")
            SQL.AppendLine("AND Insumos.ObraTransF_ins IS NOT NULL")
            SQL.AppendLine("AND Insumos.ProdTransF_ins IS NOT NULL")
            SQL.AppendLine("AND Insumos.ContratoTransF_ins IS NOT NULL")
            SQL.AppendLine($"AND Compins.Empresa_cins = {empresa}")
            SQL.AppendLine($"AND Compins.Obra_cins = '{Replace(obra, "'", "''")}'")

            ' An empty or null list skips that filter entirely instead of producing an empty IN
            ' clause.
            If Not String.IsNullOrEmpty(servicos) Then
                SQL.AppendLine($"AND Compins.Comp_cins IN ('{EscaparListaTextoIn(servicos)}')")
            End If

            If Not String.IsNullOrEmpty(meses) Then
                SQL.AppendLine($"AND Compins.Mes_cins IN ('{EscaparListaTextoIn(meses)}')")
            End If

            ' Unlike the other two filters, this one tests only for the empty string.
            If insumos <> "" Then
                SQL.AppendLine($"AND Compins.Ins_cins IN ('{EscaparListaTextoIn(insumos)}')")
            End If

            Retorno.loadDefaultView(SQL.ToString)

            Return Retorno

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Accepts values separated by the three characters ',' and doubles any quote left inside each
    ''' value. The caller's surrounding ('…') completes the SQL list.
    ''' </summary>
    Private Shared Function EscaparListaTextoIn(valores As String) As String
        ' Example: A','B'C splits into A and B'C, which become A and B''C, and are rejoined as
        ' A','B''C, so the clause reads IN ('A','B''C'). A value with no separator is returned as
        ' a single escaped item.
        Return String.Join("','", valores.Split(New String() {"','"}, StringSplitOptions.None).Select(Function(v) v.Replace("'", "''")))
    End Function

    ''' <summary>
    ''' Método que verifica se o insumo está parametrizado corretamente
    ''' </summary>
    ''' <returns> se o SI está coerente</returns>
    Public Function VerificarParametrosDeInsumos(ByVal CodEmpresa As Short, ByVal CodObra As String, ByVal CodProduto As Short, ByVal CodContrato As Short, ByVal CodItem As String, ByVal CodComposicao As String, ByVal CodInsumo As String, ByVal MesPl As String,
        ByVal CatIns_ins As String, ByVal Compra_insM As Short, ByVal AntCompra_insM As Short, ByVal Util_insM As Short, ByVal NCompra_insM As Short, ByVal TCompra_insM As String, ByVal TVenc_insM As String, ByVal IntExt_ins As String, ByVal ObraTransF_Ins As String, ByVal ProdTransF_Ins As Short, ByVal ContratoTransF_Ins As Short, ByVal NumPgto_InsM As Short, ByVal Tipo_ins As Short) As ResultadoExecucao
        'VERIFICANDO SE O INSUMO ESTA PARAMETRIZADO CORRETAMENTE

        Dim Msg As String = ""
        Dim Msg2 As String = ""
        Dim DescrCompos As String = ""
        Dim Retorno As New ResultadoExecucao
        Dim gerCompos As New GerComposicoes
        ' Verificando se os dados chaves para a pesquisa não estão válidos
        If CodEmpresa = 0 Or CodEmpresa <= 0 Or CodProduto = 0 Or CodProduto <= 0 Or CodContrato = 0 Or CodContrato <= 0 Or
           String.IsNullOrEmpty(CodObra) Or String.IsNullOrEmpty(CodItem) Or
           String.IsNullOrEmpty(CodComposicao) Or
           String.IsNullOrEmpty(CodInsumo) Or String.IsNullOrEmpty(MesPl) Then
            ' Returns before the Try when any key is zero, negative or empty, so neither the
            ' composition nor the input description is queried.
            Retorno.Sucesso = False
            Retorno.Mensagem = "A verificação não pode ser excutada, os dados informados estão incorretos!"
            Return Retorno
        End If

        Try
            Dim Recordset As UAUADODB.RecordsetClass

            ' Starts as valid, and each failing check below sets it to False and adds one bullet
            ' line to Msg2. No check returns early, so the message lists every problem found.
            Retorno.Sucesso = True

            If String.IsNullOrEmpty(CatIns_ins) Then
                Retorno.Sucesso = False
                Msg2 = Msg2 + " * a categoria Do insumo." + vbCrLf
            End If

            If Compra_insM = 0 Or Compra_insM <= 0 Then
                Retorno.Sucesso = False
                Msg2 = Msg2 + " * o número de dias para comprar." + vbCrLf
            End If

            If AntCompra_insM = 0 Or AntCompra_insM <= 0 Then
                Retorno.Sucesso = False
                Msg2 = Msg2 + " * o número de dias para entregar." + vbCrLf
            End If

            If Util_insM = 0 Or Util_insM <= 0 Then
                Retorno.Sucesso = False
                Msg2 = Msg2 + " * o número de dias para utilização." + vbCrLf
            End If

            If NCompra_insM = 0 Or NCompra_insM <= 0 Then
                Retorno.Sucesso = False
                Msg2 = Msg2 + " * o número de compras." + vbCrLf
            End If

            If String.IsNullOrEmpty(TCompra_insM) Then
                Retorno.Sucesso = False
                Msg2 = Msg2 + " * o tipo de vencimento para a frequência de compra." + vbCrLf
            End If

            If String.IsNullOrEmpty(TVenc_insM) Then
                Retorno.Sucesso = False
                Msg2 = Msg2 + " * o tipo de vencimento para o pagamento." + vbCrLf
            End If

            If String.IsNullOrEmpty(IntExt_ins) Then
                Retorno.Sucesso = False
                Msg2 = Msg2 + " * se o insumo é interno ou externo." + vbCrLf
            End If

            ' An input marked I (internal) must also name the receiving project and have a nonzero
            ' product and contract. Otherwise it gets a bullet about the receiving project's data.
            If IntExt_ins = "I" And (String.IsNullOrEmpty(ObraTransF_Ins) Or ProdTransF_Ins = 0 Or ContratoTransF_Ins = 0) Then
                Retorno.Sucesso = False
                Msg2 = Msg2 + " * os dados da obra recebedora da VP Interna." + vbCrLf
            End If

            If String.IsNullOrEmpty(TCompra_insM) Then
                Retorno.Sucesso = False
                Msg2 = Msg2 + " * a freqüência de compra." + vbCrLf
            End If

            If String.IsNullOrEmpty(TVenc_insM) Then
                Retorno.Sucesso = False
                Msg2 = Msg2 + " * como pagar." + vbCrLf
            End If

            If NumPgto_InsM = 0 Or NumPgto_InsM <= 0 Then
                Retorno.Sucesso = False
                Msg2 = Msg2 + " * o número de pagamentos." + vbCrLf
            End If

            If Tipo_ins = 0 Or Tipo_ins <= 0 Then
                Retorno.Sucesso = False
                Msg2 = Msg2 + " * o grupo Do insumo." + vbCrLf
            End If


            ' Verificando se o laço do SI está correto
            If Retorno.Sucesso = False Then
                ' The message is built only on failure. It starts with the bullet list, followed
                ' by tab-aligned key fields.
                Msg = "O Insumo abaixo possui erro de parametrização!" + vbCrLf
                Msg = Msg + Msg2 + vbCrLf
                Msg = Msg + "Empresa" + ControlChars.Tab + ":   " + CStr(CStr(CodEmpresa)) + vbCrLf
                Msg = Msg + "Obra" + ControlChars.Tab + ": " + CodObra + vbCrLf
                ' Reads Descr_comp from the first row of the composition lookup by code, so the
                ' service line shows the code and its description.
                Recordset = gerCompos.ConsultarComposicoesPorChave(CodComposicao).DefaultView
                DescrCompos = Recordset.Fields("Descr_comp").Value
                Msg = Msg + "Serviço" + ControlChars.Tab + ": " + CodComposicao + " - " + DescrCompos + vbCrLf
                Msg = Msg + "Contrato" + ControlChars.Tab + ": " + CStr(CInt(CodContrato)) + vbCrLf
                Msg = Msg + "Produto" + ControlChars.Tab + ": " + CStr(CInt(CodProduto)) + vbCrLf
                Msg = Msg + "Item" + ControlChars.Tab + ": " + CodItem + vbCrLf
                ' MesPl is parsed with the current culture and shown as month/year. A date that
                ' cannot be parsed throws here, only on the failure path.
                Msg = Msg + "Mês" + ControlChars.Tab + ": " + DateTime.Parse(MesPl).ToString("MM/yyyy") + vbCrLf
                DescrCompos = ConsultarDescricaoInsumo(CodEmpresa, CodObra, CodInsumo)
                ' ConsultarDescricaoInsumo returns the text Registro não encontrado when the input
                ' does not exist, and in that case only the code is shown.
                Msg = Msg + "Insumo" + ControlChars.Tab + ": " + CodInsumo + If(DescrCompos <> "Registro não encontrado", " - " + DescrCompos, "")
                Retorno.Mensagem = Msg
                Return Retorno
            End If
            Return Retorno

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Consulta a descrição do insumo informado
    ''' </summary>
    ''' <param name="Empresa_ins">Empresa do insumo</param>
    ''' <param name="Obra_ins">Obra do insumo</param>
    ''' <param name="CodInsumo_ins">Código do insumo informado</param>
    ''' <returns>Descrição do insumo selecionado</returns>
    ''' <remarks>Insumos</remarks>
    Public Function ConsultarDescricaoInsumo(Empresa_ins As Short, Obra_ins As String, CodInsumo_ins As String) As String
        ' Looks up one input by company, project and code and returns its description, or the text
        ' Registro não encontrado when nothing matches. VerificarParametrosDeInsumos compares the
        ' result against that exact text.
        Dim Insumos As New Repositorio.Insumos
        Try
            With Insumos
                .Query.AddResultColumn("Descr_ins")
                .Where.Empresa_ins.Value = Empresa_ins
                .Where.Obra_ins.Operator = WhereParameter.Operand.Equal
                .Where.Obra_ins.Value = Obra_ins
                .Where.Cod_ins.Operator = WhereParameter.Operand.Equal
                .Where.Cod_ins.Value = CodInsumo_ins
                ' The three Where conditions are combined with AND, so all three must match.
                .Query.Load("AND")

                ' With several matching rows, the value comes from the row the default view is
                ' positioned on.
                If Insumos.RowCount > 0 Then Return .DefaultView.Fields("Descr_ins").Value

            End With

            Return "Registro não encontrado"
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Consulta os pagamentos parciais(SIPend) que não estão em conformidade com a QDA * PREÇO
    ''' </summary>
    ''' <param name="empresa">Empresa da obra</param>
    ''' <param name="obra">Obra a ser fechada ou reaberta</param>
    ''' <returns>Retorna a lista de pagamentos parciais incorretos</returns>
    ''' <remarks>SI, PagamentosSi</remarks>
    Public Function ConsultarPagamentosSIIncorretos(Optional empresa As Short = 0, Optional obra As String = "") As UAUADODB.Recordset
        ' Lists SiPend groups (company, project, input and planning month) whose planned value,
        ' the sum of Qdade_si * Preco_si, differs from the sum of PagamentosSI payments for the
        ' same key by more than 50.
        Dim Retorno As New Repositorio.SiPend
        Dim SQL As New StringBuilder
        Try
            SQL.AppendLine("SELECT Empresa_si, Obra_si, Ins_si, PlMes_si ")
            SQL.AppendLine("FROM SiPend WITH(NOLOCK) ")
            ' Payments are pre-aggregated in a derived table so the join adds at most one total
            ' per key. Each SiPend row therefore meets a single total instead of being multiplied
            ' by every payment row.
            SQL.AppendLine("LEFT JOIN (SELECT Empresa_psi, Obra_psi, Ins_psi, PlMes_psi, CAST(ISNULL(SUM(Valor_psi), 0) AS NUMERIC(30,2)) AS TotalPgtos ")
            SQL.AppendLine("           FROM PagamentosSI WITH(NOLOCK) ")
            SQL.AppendLine("           GROUP BY Empresa_psi, Obra_psi, Ins_psi, PlMes_psi) TabPagamentosSI")
            SQL.AppendLine("ON Empresa_si = Empresa_psi AND Obra_si = Obra_psi AND Ins_si = Ins_psi AND PlMes_si = PLMes_psi ")
            ' The join to Insumos is used only to exclude Tipo_ins 1 and inputs whose Encargo_ins
            ' is not zero.
            SQL.AppendLine("INNER JOIN Insumos ON Empresa_si = Empresa_ins AND Obra_si = Obra_ins AND Ins_si = Cod_ins ")
            SQL.AppendLine("WHERE  Tipo_ins <> 1 AND Encargo_ins = 0 ")

            ' Uses non-short-circuit And. The company and project filter is applied only when both
            ' are given, and otherwise every company and project is checked.
            If empresa <> 0 And obra <> "" Then
                SQL.AppendLine($" AND Empresa_ins = {empresa} AND Obra_ins = '{Replace(obra, "'", "''")}'")
            End If

            ' TotalPgtos is in the GROUP BY so it can be used in HAVING. Because it is already one
            ' value per key, this does not split the groups.
            SQL.AppendLine("GROUP BY Empresa_si, Obra_si, Ins_si, PlMes_si, TotalPgtos ")
            ' A key with no payments gets a NULL total, which is treated as 0. Example: planned
            ' 1000.00 against paid 940.00 leaves 60, so the row is returned. Paid 960.00 leaves
            ' 40, so it is not. Both sides are rounded to two decimals before subtracting.
            SQL.AppendLine("HAVING ABS(ISNULL(CAST(ISNULL(SUM(Qdade_si * Preco_si), 0) AS NUMERIC(30,2)), 0) - (ISNULL(TotalPgtos, 0))) > 50 ")
            SQL.AppendLine("ORDER BY Empresa_si, Obra_si ")


            Retorno.loadDefaultView(SQL.ToString)

            Return Retorno.UAURecordset
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Consulta as VPs que realizam o reconhecimento de receita no mês porém
    ''' </summary>
    ''' <param name="empresa">Empresa da obra</param>
    ''' <param name="obra">Obra a ser verificada</param>
    ''' <returns>Retorna se existe VP cujo Mês Planejamento é menor que a Data Planejamento</returns>
    ''' <remarks>PlanRecProd, PlanVenProd</remarks>
    Public Function ConsultarVPsIncorretas(ByVal empresa As Short, ByVal obra As String) As UAUADODB.Recordset
        ' Returns revenue-recognition rows of one project whose planning month is in a later
        ' calendar month than their date, limited to plans containing * and to projects whose
        ' AtInat_obr is 0.
        Dim Retorno As New Repositorio.SiPend
        Dim SQL As New StringBuilder
        Try
            ' Style 112 yields yyyymmdd. Keeping six characters and appending 01 moves both dates
            ' to the first day of their month, so the > test compares whole months. A later day
            ' within the same month does not qualify. The PlanVenProd join is a LEFT JOIN on eight
            ' key columns, so its columns come back NULL when there is no matching sale record.
            ' The join to PrdSrv uses only the product number.
            SQL.AppendLine($"SELECT ValorReaj_Pr AS VlProj,
                                   (CAST(Prod_pr AS VARCHAR) + ' - ' + Descricao_psc) AS Prod_pr,
                                   Data_pr,
                                   Mes_pr PlMes_si,
                                   Venda_pr,
                                   Plano_pr, PlanRecProd.Empresa_pr, PlanRecProd.Obra_pr,
                                   LEFT(CONVERT(VARCHAR, Data_Pr, 111), 7), 
                                   CAST(CONVERT(VARCHAR(6),Mes_pr,112) +'01' AS DATETIME) mes_pr_formatada, 
                                   CAST(CONVERT(VARCHAR(6),Data_pr,112) +'01' AS DATETIME) data_pr_formatada, pvp.Empresa_pv, pvp.Obra_pv, pvp.InsumoSI_pv Ins_si, pvp.EmpresaSi_pv empresa_si, pvp.ObraSi_pv obra_si
                            FROM   PlanRecProd
                            INNER JOIN obras ON obras.Empresa_obr = PlanRecProd.Empresa_pr AND obras.cod_obr = PlanRecProd.Obra_pr 
                            LEFT JOIN PlanVenProd AS pvp 
                            ON pvp.Empresa_pv = PlanRecProd.Empresa_pr 
                            AND pvp.Obra_pv = PlanRecProd.Obra_pr 
                            AND pvp.Mes_pv = PlanRecProd.Mes_pr 
                            AND pvp.Prod_pv = PlanRecProd.Prod_pr 
                            AND pvp.Contrato_pv = PlanRecProd.Contrato_pr 
                            AND pvp.NVen_pv = PlanRecProd.Venda_pr 
                            AND pvp.DtVen_pv = PlanRecProd.DtVen_Pr 
                            AND pvp.Plano_pv = PlanRecProd.Plano_pr
                            INNER JOIN PrdSrv
                            ON (NumProd_psc = Prod_pr)
                            WHERE CAST(CONVERT(VARCHAR(6),Mes_pr,112) +'01' AS DATETIME) > CAST(CONVERT(VARCHAR(6),Data_pr,112) +'01' AS DATETIME)
                            AND Empresa_pr = {empresa}
                            AND Obra_pr = '{Replace(obra, "'", "''")}'
                            AND Plano_pr LIKE '%*%'
                            AND obras.AtInat_obr = 0")

            ' Reuses a SiPend repository only to run the text and expose the result as
            ' UAURecordset. The columns returned come from this query, not from SiPend.
            Retorno.loadDefaultView(SQL.ToString)

            Return Retorno.UAURecordset
        Catch ex As Exception
            Throw
        End Try
    End Function
End Class
