' Provides insert, update, delete and key lookup for the ComprasSI, PagamentosSI and SIPend
' tables, plus next-sequence queries for payments. Each operation either runs at once through a
' repository object created per call (ComprasSI, PagamentosSI, SiPend, CompIns), or builds SQL
' text that the caller runs later. The Monta* builders share one StringBuilder and clear it on
' entry, so one builder call must finish before another starts on the same instance. The
' parameterized constructor preloads month closures and financial transactions into private lists.
' The parameterless constructor only creates the event holder.
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Obras.Eventos
Imports UAUADODB

<ComClass()>
Partial Public Class GerSi
    ' The interface _GerSi that ComClass declares is implemented by the class already; a class can't inherit it.
#If False Then
    Inherits _GerSi
#End If
    Implements IDisposable

    ''' <summary>
    ''' Exposed as-is by ListaInsumosMedicao, so callers that get the property add to and read this
    ''' same list instance.
    ''' </summary>
    Private _listaInsumosMedicao As New List(Of String)
    ''' <summary>
    ''' Filled only by the parameterized constructor. It stays Nothing when the parameterless
    ''' constructor is used.
    ''' </summary>
    Private _fechamentosMeses As List(Of VoltaInfo)
    ''' <summary>
    ''' Filled only by the parameterized constructor from ConsultarTransacaoFinanceira, filtered by
    ''' the months, services and inputs passed to it.
    ''' </summary>
    Private _compinsTransacaoFinanceira As List(Of CompinsTransFinanceira)
    ''' <summary>
    ''' Shared buffer for the Monta* SQL builders. Each builder clears it first, and the returned
    ''' string is a copy, so a later call does not change text already returned.
    ''' </summary>
    Private strS As New System.Text.StringBuilder
    ''' <summary>
    ''' Public field that also backs the EventosAcoesValue property, so both give the same object.
    ''' Both constructors assign a new ObrasEventos here.
    ''' </summary>
    Public _EventosAcoesValue As ObrasEventos
    ''' <summary>
    ''' Used only by ExcluirSiPend when blnArmazenarCmd is True, to collect the generated DELETE
    ''' text instead of running it.
    ''' </summary>
    Private _ProjecaoSI As ProjecaoSI
    Private disposedValue As Boolean

    Public ReadOnly Property ListaInsumosMedicao As List(Of String)
        Get
            Return _listaInsumosMedicao
        End Get
    End Property

    Public Property EventosAcoesValue As ObrasEventos
        Get
            Return _EventosAcoesValue
        End Get
        Set(value As ObrasEventos)
            _EventosAcoesValue = value
        End Set
    End Property

    Public Sub New()
        _EventosAcoesValue = New ObrasEventos
    End Sub

    Public Sub New(empresa As Short, obra As String, servicos As String, insumos As String, meses As String)
        _EventosAcoesValue = New ObrasEventos
        ' The closures are loaded for the whole obra, with an empty third filter, and converted
        ' into a typed list with GetToList.
        Dim gv As New Comp.GerVolta()
        _fechamentosMeses = gv.ConsultarVolta(empresa, obra, "").GetToList(Of VoltaInfo)()
        _compinsTransacaoFinanceira = ConsultarTransacaoFinanceira(empresa, obra, meses, servicos, insumos).GetToList(Of CompinsTransFinanceira)()

    End Sub


#Region " Comandos e Métodos Públicos "

    ''' <summary>
    ''' The Catch only rethrows, so the method returns True on success and otherwise raises the
    ''' exception. It never returns False.
    ''' </summary>
    Public Function InserirComprasSi(ByVal Info As ComprasSIInfo) As Boolean
        Try
            With (New ComprasSI)
                .Insert(Info)
            End With
            Return True
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Builds, without running it, an INSERT for one ComprasSI row. Single quotes in text fields
    ''' are doubled, so obra A'1 becomes 'A''1'. Dates are written month first, and the value goes
    ''' through Str, which always uses a period for decimals and adds a leading space for positive
    ''' numbers (1234.5 becomes " 1234.5").
    ''' </summary>
    Public Function MontaInsertComprasSI(ByVal Info As ComprasSIInfo) As String
        Try
            strS.Clear()

            strS.Append("INSERT INTO ComprasSI(Empresa_csi, Obra_csi, Ins_csi, PlMes_csi, Sequencia_csi, DataPedido_csi, DataOrdCompra_csi, DataEntrega_csi, DataAplic_csi, Valor_csi)")
            strS.AppendFormat(" VALUES({0}, '{1}', '{2}', '{3}', {4}, '{5}', '{6}', '{7}', '{8}', {9})",
                              Info.Empresa_csi,
                              Replace(Info.Obra_csi, "'", "''"),
                              Replace(Info.Ins_csi, "'", "''"),
                              Format(Info.PlMes_csi, "MM/dd/yyyy"),
                              Info.Sequencia_csi,
                              Format(Info.DataPedido_csi, "MM/dd/yyyy"),
                              Format(Info.DataOrdCompra_csi, "MM/dd/yyyy"),
                              Format(Info.DataEntrega_csi, "MM/dd/yyyy"),
                              Format(Info.DataAplic_csi, "MM/dd/yyyy"),
                              Str(Info.Valor_csi))

            Return strS.ToString
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Updates the row through the repository object. Errors propagate the same way as in
    ''' InserirComprasSi.
    ''' </summary>
    Public Function AlterarComprasSi(ByVal Info As ComprasSIInfo) As Boolean
        Try
            With (New ComprasSI)
                .Alter(Info)
            End With
            Return True
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Deletes by the full five-part key: empresa, insumo, obra, planning month and sequence.
    ''' </summary>
    Public Function ExcluirComprasSi(ByVal Empresa_csi As Short, _
                                     ByVal Ins_csi As String, _
                                     ByVal Obra_csi As String, _
                                     ByVal PlMes_csi As System.DateTime, _
                                     ByVal Sequencia_csi As Short) As Boolean
        Try
            With (New ComprasSI)
                .Delete(Empresa_csi, Ins_csi, Obra_csi, PlMes_csi, Sequencia_csi)
            End With
            Return True
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns the repository object after loading by key. The caller inspects the object to see
    ''' what was found.
    ''' </summary>
    Public Function ConsultarComprasSiPorChave(ByVal Empresa_csi As Short, _
                                               ByVal Ins_csi As String, _
                                               ByVal Obra_csi As String, _
                                               ByVal PlMes_csi As System.DateTime, _
                                               ByVal Sequencia_csi As Short) As ComprasSI
        Try
            Dim compras As New ComprasSI
            compras.LoadByPrimaryKey(Empresa_csi, Ins_csi, Obra_csi, PlMes_csi, Sequencia_csi)
            Return compras
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Immediate insert counterpart of MontaInsertPagamentosSI.
    ''' </summary>
    Public Function InserirPagamentosSi(ByVal Info As PagamentosSIInfo) As Boolean
        Try
            With (New PagamentosSI)
                .Insert(Info)
            End With
            Return True
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Same quoting and formatting rules as MontaInsertComprasSI. Note the different column order:
    ''' the date and value come before the insumo and month.
    ''' </summary>
    Public Function MontaInsertPagamentosSI(ByVal Info As PagamentosSIInfo) As String
        Try
            strS.Clear()

            strS.Append("INSERT INTO PagamentosSI(Empresa_psi, Obra_psi, DataPgto_psi, Valor_psi, Ins_psi, PlMes_psi, Sequencia_psi)")
            strS.AppendFormat(" VALUES({0}, '{1}', '{2}', {3}, '{4}', '{5}', {6})",
                              Info.Empresa_psi,
                              Replace(Info.Obra_psi, "'", "''"),
                              Format(Info.DataPgto_psi, "MM/dd/yyyy"),
                              Str(Info.Valor_psi),
                              Replace(Info.Ins_psi, "'", "''"),
                              Format(Info.PlMes_psi, "MM/dd/yyyy"),
                              Info.Sequencia_psi)

            Return strS.ToString

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Updates one PagamentosSI row. The True result and the rethrow behave as in the other
    ''' single-row methods.
    ''' </summary>
    Public Function AlterarPagamentosSi(ByVal Info As PagamentosSIInfo) As Boolean
        Try
            With (New PagamentosSI)
                .Alter(Info)
            End With
            Return True
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Deletes by the same five-part key used by ConsultarPagamentosSiPorChave.
    ''' </summary>
    Public Function ExcluirPagamentosSi(ByVal Empresa_psi As Short, _
                                     ByVal Ins_psi As String, _
                                     ByVal Obra_psi As String, _
                                     ByVal PlMes_psi As System.DateTime, _
                                     ByVal Sequencia_psi As Short) As Boolean
        Try
            With (New PagamentosSI)
                .Delete(Empresa_psi, Ins_psi, Obra_psi, PlMes_psi, Sequencia_psi)
            End With
            Return True
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns the loaded PagamentosSI object. The caller reads its fields.
    ''' </summary>
    Public Function ConsultarPagamentosSiPorChave(ByVal Empresa_psi As Short, _
                                               ByVal Ins_psi As String, _
                                               ByVal Obra_psi As String, _
                                               ByVal PlMes_psi As System.DateTime, _
                                               ByVal Sequencia_psi As Short) As PagamentosSI
        Try
            Dim pagamentos As New PagamentosSI
            pagamentos.LoadByPrimaryKey(Empresa_psi, Ins_psi, Obra_psi, PlMes_psi, Sequencia_psi)
            Return pagamentos
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Obtêm a próxima sequencia de pagamento para: empresa, obra, insumo e mês
    ''' </summary>
    ''' <returns>Próxima Sequencia</returns>
    Public Function ConsultarProximaSequenciaPagamentosSI(ByVal empresa As Integer, _
                                                          ByVal obra As String, _
                                                          ByVal insumo As String, _
                                                          ByVal mes As Date) As Integer
        ' The next sequence is MAX+1 over the rows matching all four filters. COALESCE turns "no
        ' rows" into 0, so the first payment gets 1. With sequences 1, 2 and 3 present, the result
        ' is 4.
        Dim pagamentos As New PagamentosSI
        Dim proximaSequencia As Integer

        Try
            With pagamentos
                .Query.AddResultColumn("COALESCE(MAX(Sequencia_psi),0) + 1", "Proximo")
                .Where.Empresa_psi.Value = empresa
                .Where.Empresa_psi.Operator = WhereParameter.Operand.Equal
                .Where.Obra_psi.Value = obra
                .Where.Obra_psi.Operator = WhereParameter.Operand.Equal
                .Where.PlMes_psi.Value = mes
                .Where.PlMes_psi.Operator = WhereParameter.Operand.Equal
                .Where.Ins_psi.Value = insumo
                .Where.Ins_psi.Operator = WhereParameter.Operand.Equal

                ' "AND" joins the four equality conditions set above, so only rows matching every
                ' field are aggregated.
                .Query.Load("AND")

                ' The aggregate always yields exactly one row, so the first record's Proximo field
                ' is read directly.
                proximaSequencia = .UAURecordset.Fields("Proximo").Value
            End With

        Catch ex As Exception
            Throw
        End Try

        Return proximaSequencia
    End Function

    ''' <summary>
    ''' Batch version: one query returns the next sequence for many keys. chavesInsumos is converted
    ''' to text and split on commas by fn_ListaChaveInsumoPlanejamento. The LEFT JOIN keeps keys
    ''' with no payments, and ISNULL gives them 1. GROUP BY yields one row per key.
    ''' </summary>
    Public Function ConsultarProximaSequenciaPagamentosSI(ByVal chavesInsumos As Object) As Dictionary(Of String, Integer)
        Dim pagamentos As New CompIns
        Dim proximaSequencia As New Dictionary(Of String, Integer)

        Try

            pagamentos.loadDefaultView($"SELECT 
                                        item.Empresa, 
                                        item.Obra, 
                                        item.Insumo, 
                                        item.mesPl, 
                                        ISNULL(MAX(Sequencia_psi), 0) + 1 AS [Proximo]
                                    FROM 
                                        dbo.fn_ListaChaveInsumoPlanejamento('{Replace(Convert.ToString(chavesInsumos), "'", "''")}', ',') ITEM
                                    LEFT JOIN 
                                        PagamentosSI
                                        ON item.Empresa = PagamentosSI.Empresa_psi
                                        AND item.Obra = PagamentosSI.Obra_psi
                                        AND item.Insumo = PagamentosSI.Ins_psi
                                        AND item.mesPl = PagamentosSI.PlMes_psi
                                    GROUP BY 
                                        item.Empresa, 
                                        item.Obra, 
                                        item.Insumo, 
                                        item.mesPl;")

            With pagamentos
                While (Not .DefaultView.EOF)
                    ' The dictionary key is "Empresa|Obra|Insumo|month". The month is written as a
                    ' short date in the current culture, so callers must build lookup keys the
                    ' same way to find entries.
                    proximaSequencia.Add($"{ .DefaultView.Fields("Empresa").Value}|{.DefaultView.Fields("Obra").Value}|{.DefaultView.Fields("Insumo").Value}|{CDate(.DefaultView.Fields("mesPl").Value).ToString("d")}",
                                             .DefaultView.Fields("Proximo").Value)
                    ' Advances the cursor. The loop ends at EOF, so an empty result returns an
                    ' empty dictionary.
                    .DefaultView.MoveNext()
                End While
            End With

        Catch ex As Exception
            Throw
        End Try

        Return proximaSequencia
    End Function

    ''' <summary>
    ''' Retorna uma lista de sequencias de pagamentos para os insumos e meses informados
    ''' </summary>
    ''' <param name="InsumosMeses">'INSUMO|MES,INSUMO|MES'</param>
    Public Function ConsultarSequenciaPagamentosSI(ByVal empresa As Integer, _
                                                   ByVal obra As String, _
                                                   ByVal InsumosMeses As String) As Recordset
        ' Expects InsumosMeses as "INSUMO|MES" pairs separated by commas. Each pair is matched
        ' against Ins_psi + '|' + the month converted with SQL style 101 (mm/dd/yyyy), so the
        ' caller must send months in that layout.
        Dim pagamentos As New PagamentosSI
        Dim proximaSequencia As Recordset
        Dim sb As New System.Text.StringBuilder

        Try

            sb.Append("SELECT Ins_psi, PLMes_psi, COALESCE(MAX(Sequencia_psi),0) + 1 AS Proxima ")
            sb.Append("FROM PagamentosSI WITH(NOLOCK) ")
            ' This is an INNER JOIN, so pairs with no existing payment are missing from the result
            ' rather than returned with 1. Callers must treat a missing pair as sequence 1.
            sb.Append("INNER JOIN fn_SplitForTable('" & Replace(InsumosMeses, "'", "''") & "',',') AS Lista ")
            sb.Append(" ON Ins_psi + '|' + CONVERT(varchar, PLMes_psi, 101) = Lista.Item ")
            sb.Append("WHERE Empresa_psi = " & empresa & " And Obra_psi = '" & Replace(obra, "'", "''") & "' ")
            sb.Append("GROUP BY Ins_psi, PLMes_psi ")

            With pagamentos
                proximaSequencia = .LoadSqlRecordset(sb.ToString)
            End With

        Catch ex As Exception
            Throw
        End Try

        Return proximaSequencia
    End Function

    ''' <summary>
    ''' Same query without the pair list. It returns the next sequence for every insumo and month
    ''' that already has payments in the obra.
    ''' </summary>
    Public Function ConsultarSequenciaPagamentosSI(ByVal empresa As Integer, _
                                                   ByVal obra As String) As Recordset
        Dim pagamentos As New PagamentosSI
        Dim proximaSequencia As Recordset
        Dim sb As New System.Text.StringBuilder

        Try

            sb.Append("SELECT Ins_psi, PLMes_psi, COALESCE(MAX(Sequencia_psi),0) + 1 AS Proxima ")
            sb.Append("FROM PagamentosSI WITH(NOLOCK) ")
            sb.Append("WHERE Empresa_psi = " & empresa & " And Obra_psi = '" & Replace(obra, "'", "''") & "' ")
            sb.Append("GROUP BY Ins_psi, PLMes_psi ")

            With pagamentos
                proximaSequencia = .LoadSqlRecordset(sb.ToString)
            End With

        Catch ex As Exception
            Throw
        End Try

        Return proximaSequencia
    End Function


    ''' <summary>
    ''' Immediate insert counterpart of MontaInsertSiPend.
    ''' </summary>
    Public Function InserirSiPend(ByVal Info As SiPendInfo) As Boolean
        Try
            With (New SiPend)
                .Insert(Info)
            End With
            Return True
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Builds an SIPend INSERT. Porc_si and PorcDesembolso_si are always written as 0.
    ''' coeficientePL and precoPL are placed unquoted, exactly as given. Their default is the text
    ''' NULL, and other values must already be valid SQL literals, such as 1.5 with a period.
    ''' </summary>
    Public Function MontaInsertSiPend(ByVal empresa As Short, _
                                      ByVal obra As String, _
                                      ByVal insumo As String, _
                                      ByVal servico As String, _
                                      ByVal item As String, _
                                      ByVal quantidade As Double, _
                                      ByVal preco As Double, _
                                      ByVal mes As Date, _
                                      ByVal contrato As Integer, _
                                      ByVal produto As Integer, _
                                      Optional ByVal coeficientePL As String = "NULL", _
                                      Optional ByVal precoPL As String = "NULL") As String
        Try
            strS.Clear()
            strS.Append("INSERT INTO SIPend(Empresa_si, Obra_si, Ins_si, Comp_si, Item_si, Qdade_si, Preco_si, PlMes_si, Contrato_si, Prod_si, Porc_si, PorcDesembolso_si, CoefPL_si, PrecoPL_si)")
            strS.AppendFormat(" VALUES({0}, '{1}', '{2}', '{3}', '{4}', {5}, {6}, '{7}', {8}, {9}, {10}, {11}, {12}, {13})",
                              empresa,
                              Replace(obra, "'", "''"),
                              Replace(insumo, "'", "''"),
                              Replace(servico, "'", "''"),
                              Replace(item, "'", "''"),
                              Str(quantidade),
                              Str(preco),
                              Format(mes, "MM/dd/yyyy"),
                              contrato,
                              produto,
                              0,
                              0,
                              coeficientePL,
                              precoPL)

            Return strS.ToString
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Builds a DELETE whose WHERE always filters on empresa and obra. Each optional argument adds
    ''' an AND condition only when it is non-empty or non-zero. With all defaults, it deletes every
    ''' SIPend row of that empresa and obra.
    ''' </summary>
    Public Function MontaDeleteSiPend(ByVal empresa As Integer, _
                                       ByVal obra As String, _
                                       Optional ByVal insumo As String = "", _
                                       Optional ByVal servico As String = "", _
                                       Optional ByVal item As String = "", _
                                       Optional ByVal produto As Integer = 0, _
                                       Optional ByVal contrato As Integer = 0, _
                                       Optional ByVal mes As String = "") As String
        Try
            strS.Clear()
            strS.Append("DELETE FROM SIPend")
            strS.Append(" WHERE Empresa_si = " & empresa)
            strS.Append(" AND Obra_si = '" & Replace(obra, "'", "''") & "'")
            If Not insumo = "" Then
                strS.Append(" AND Ins_si = '" & Replace(insumo, "'", "''") & "'")
            End If
            If Not servico = "" Then
                strS.Append(" AND Comp_si = '" & Replace(servico, "'", "''") & "'")
            End If
            If Not item = "" Then
                strS.Append(" AND Item_si = '" & Replace(item, "'", "''") & "'")
            End If
            If Not mes = "" Then
                ' mes is parsed with CDate using the current culture, then rewritten month first.
                ' Text CDate cannot parse raises an exception here.
                strS.Append(" AND PlMes_si = '" & Format(CDate(mes), "MM/dd/yyyy") & "'")
            End If
            ' For an Integer, Nothing equals 0, so contract 0 (and product 0 below) can never be
            ' used as a filter.
            If Not contrato = Nothing Then
                strS.Append(" AND Contrato_si = " & contrato)
            End If
            If Not produto = Nothing Then
                strS.Append(" AND Prod_si = " & produto)
            End If

            Return strS.ToString
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Updates through the repository object. It returns True or raises the error.
    ''' </summary>
    Public Function AtualizarSiPend(ByVal Info As SiPendInfo) As Boolean
        Try
            With (New SiPend)
                .Alter(Info)
            End With
            Return True
        Catch ex As Exception
            Throw
        End Try
    End Function

    Public Function ExcluirSiPend(ByVal Empresa_si As Short, _
                                  ByVal Obra_si As String, _
                                  Optional ByVal Contrato_si As Integer = 0, _
                                  Optional ByVal Prod_si As Integer = 0, _
                                  Optional ByVal Item_si As String = "", _
                                  Optional ByVal PlMes_si As String = "", _
                                  Optional ByVal Comp_si As String = "", _
                                  Optional ByVal Ins_si As String = "", _
                                  Optional ByVal blnArmazenarCmd As Boolean = False, _
                                  Optional ByRef qtdeRegistros As Integer = 0) As Comp.ResultadoExecucao
        ' Flexible delete. Any optional filter left empty or 0 is omitted, so fewer arguments
        ' widen the delete. qtdeRegistros receives the deleted row count only on the immediate
        ' path. On the queued path it keeps the caller's value.
        Dim resposta As Comp.ResultadoExecucao
        resposta = New Comp.ResultadoExecucao
        Try

            ' Sucesso becomes True only after the work finishes. Exceptions are rethrown, so the
            ' caller sees either a True result or an exception.
            resposta.Sucesso = False

            If blnArmazenarCmd Then
                ' MontaDeleteSiPend takes its arguments in a different order from this method
                ' (insumo, servico, item, produto, contrato, mes), and the call follows that
                ' order. Keep it aligned if either signature changes.
                _ProjecaoSI.AdicionarComando(MontaDeleteSiPend(Empresa_si, Obra_si, Ins_si, Comp_si, Item_si, Prod_si, Contrato_si, PlMes_si))
            Else
                ' Immediate path: conditions go on a fresh SiPend object and are joined with AND
                ' by DeleteFromQuery.
                With (New SiPend)
                    .Where.Empresa_si.Value = Empresa_si
                    .Where.Obra_si.Value = Obra_si

                    If Not Contrato_si = Nothing Then
                        .Where.Contrato_si.Value = Contrato_si
                    End If

                    If Not Prod_si = Nothing Then
                        .Where.Prod_si.Value = Prod_si
                    End If

                    If Not Item_si = "" Then
                        .Where.Item_si.Value = Item_si
                    End If

                    If Not PlMes_si = "" Then
                        .Where.PlMes_si.Value = PlMes_si
                    End If

                    If Not Comp_si = "" Then
                        .Where.Comp_si.Value = Comp_si
                    End If

                    If Not Ins_si = "" Then
                        .Where.Ins_si.Value = Ins_si
                    End If

                    qtdeRegistros = .Query.DeleteFromQuery("AND")
                End With

            End If


            resposta.Sucesso = True

            Return resposta
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Deletes by seven key fields, but Ins_si is not a filter, so every insumo under that
    ''' combination is removed. The deleted row count is discarded.
    ''' </summary>
    Public Function ExcluirSiPend(ByVal Empresa_si As Short, _
                                  ByVal Obra_si As String, _
                                  ByVal Contrato_si As Integer, _
                                  ByVal Prod_si As Integer, _
                                  ByVal Item_si As String, _
                                  ByVal PlMes_si As System.DateTime, _
                                  ByVal Comp_si As String) As Comp.ResultadoExecucao
        Dim resposta As Comp.ResultadoExecucao
        Dim pendencias As New SiPend
        resposta = New Comp.ResultadoExecucao
        Try

            resposta.Sucesso = False

            With (pendencias)
                .Where.Empresa_si.Value = Empresa_si
                .Where.Obra_si.Value = Obra_si
                .Where.Contrato_si.Value = Contrato_si
                .Where.Prod_si.Value = Prod_si
                .Where.Item_si.Value = Item_si
                .Where.PlMes_si.Value = PlMes_si
                .Where.Comp_si.Value = Comp_si

                .Query.DeleteFromQuery("AND")
            End With

            resposta.Sucesso = True

            Return resposta
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Removes every pending row for one insumo in one planning month of the obra, whatever its
    ''' service, item, contract or product.
    ''' </summary>
    Public Function ExcluirSiPend(ByVal Empresa_si As Short, _
                                  ByVal Obra_si As String, _
                                  ByVal Ins_si As String, _
                                  ByVal PlMes_si As System.DateTime) As Comp.ResultadoExecucao
        Dim resposta As Comp.ResultadoExecucao
        Dim pendencias As New SiPend
        resposta = New Comp.ResultadoExecucao
        Try

            resposta.Sucesso = False

            With (pendencias)
                .Where.Empresa_si.Value = Empresa_si
                .Where.Obra_si.Value = Obra_si
                .Where.Ins_si.Value = Ins_si
                .Where.PlMes_si.Value = PlMes_si

                .Query.DeleteFromQuery("AND")
            End With

            resposta.Sucesso = True

            Return resposta
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Widest fixed overload: it clears all pending rows of the obra for the given planning month.
    ''' </summary>
    Public Function ExcluirSiPend(ByVal Empresa_si As Short, _
                                  ByVal Obra_si As String, _
                                  ByVal PlMes_si As System.DateTime) As Comp.ResultadoExecucao
        Dim resposta As Comp.ResultadoExecucao
        Dim pendencias As New SiPend
        resposta = New Comp.ResultadoExecucao
        Try

            resposta.Sucesso = False

            With (pendencias)
                .Where.Empresa_si.Value = Empresa_si
                .Where.Obra_si.Value = Obra_si
                .Where.PlMes_si.Value = PlMes_si

                .Query.DeleteFromQuery("AND")
            End With

            resposta.Sucesso = True

            Return resposta
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Loads the single SIPend row for the full eight-field key.
    ''' </summary>
    Public Function ConsultarSiPendPorChave(ByVal Empresa_si As Short, _
                                            ByVal Obra_si As String, _
                                            ByVal Contrato_si As Integer, _
                                            ByVal Prod_si As Integer, _
                                            ByVal Item_si As String, _
                                            ByVal PlMes_si As Date, _
                                            ByVal Comp_si As String, _
                                            ByVal Ins_si As String) As SiPend
        Try
            Dim pendencia As New SiPend
            ' LoadByPrimaryKey expects its key parts in a different order from this method's
            ' parameters (service, contract, empresa, insumo, item, obra, month, product).
            ' Reordering either side silently mismatches same-typed strings.
            pendencia.LoadByPrimaryKey(Comp_si, Contrato_si, Empresa_si, Ins_si, Item_si, Obra_si, PlMes_si, Prod_si)
            Return pendencia
        Catch ex As Exception
            Throw
        End Try
    End Function

#End Region

End Class
