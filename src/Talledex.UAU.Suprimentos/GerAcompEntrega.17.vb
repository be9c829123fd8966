' Validates confirming and cancelling deliveries of purchase orders and processes, returning a
' ResultadoExecucao whose Sucesso flag and messages tell the caller whether to go on, and
' rethrowing any exception unchanged. On confirmation, the real delivery date is checked against
' the newest selected purchase order, and VerificaDesembolsoAcompEntrega reads the shared
' _listaDeProcessos field through RetornarMesesDasParcelas to check disbursement once per payment
' month, clearing that list afterwards. That list must therefore hold the processes before the
' call. Each cancellation check looks up one process by company, site and number and fails when
' its own condition blocks cancelling the delivery.
Imports System.Text
Imports Talledex.UAU.Comp.Seguranca

Partial Public Class GerAcompEntrega


#Region "Membros de GerAcompEntrega"

#End Region

#Region "Publico"

    ''' <summary>
    ''' ordensCompra is a comma-separated list of order numbers, split in SQL by Fn_SplitForTable.
    ''' Sorting by DataGer_Ocp descending, then NumeroOC_Ocp descending, makes TOP 1 the most recent
    ''' order, with the higher number winning a tie on date. Text values have single quotes doubled
    ''' before being placed in the SQL, and empresa is an Int16, so it goes in as a plain number.
    ''' </summary>
    Public Function ValidarDataRealEntregaNaConfirmacao(empresa As Int16, obra As String, ordensCompra As String, dataRealEntrega As Date) As Comp.ResultadoExecucao
        Dim resultado As New Comp.ResultadoExecucao
        Dim ocp As New Repositorio.OrdemCompra
        Try
            ocp.LoadFromSqlRepository(String.Format("SELECT TOP 1 * FROM OrdemCompra
                                               INNER JOIN dbo.Fn_SplitForTable('{0}',',') AS fsft
                                                 ON OrdemCompra.NumeroOC_Ocp = fsft.Item
                                               WHERE Empresa_Ocp = {1}
                                                 AND Obra_Ocp = '{2}'
                                               ORDER BY DataGer_Ocp DESC, NumeroOC_Ocp DESC ", Replace(ordensCompra, "'", "''"), empresa, Replace(obra, "'", "''")))
            ' When none of the listed orders exists for this company and site, nothing is compared
            ' and the date is accepted.
            If ocp.RowCount = 0 Then
                resultado.Sucesso = True
                Return resultado
            End If


            ' The query returns at most one row, so this reads the newest order, whose date is the
            ' lower bound.
            Dim ocpInfo As Repositorio.OrdemCompraInfo = ocp.GetInfoData
            ' Accepted range is DataGer_Ocp <= dataRealEntrega <= Now. For example, with an order
            ' generated on the 10th, a date of the 9th fails, and so does any moment later than
            ' the current time.
            If Now < dataRealEntrega OrElse dataRealEntrega < ocpInfo.DataGer_Ocp Then

                ' Wording depends on how many distinct numbers were passed, so "101,101" counts as
                ' one order and gets the single-order message.
                If ordensCompra.Split(",").Distinct.Count > 1 Then
                    resultado.AddMensagem("A data de entrega deve ser menor ou igual a data atual e não deve ser menor que a data da compra mais recente entre as ordens de compra selecionadas.")
                    ' The blank entry puts an empty line between the rule and the order details
                    ' that follow.
                    resultado.AddMensagem(" ")
                    resultado.AddMensagem(String.Format("Ordem de compra mais recente: {0}", ocpInfo.NumeroOC_Ocp))
                    resultado.AddMensagem(String.Format("Data da compra mais recente: {0}", ocpInfo.DataGer_Ocp.ToString("dd/MM/yyyy")))
                    ' Sucesso is not set on this path, so the caller gets the messages without the
                    ' success flag raised by this method.
                    Return resultado
                Else
                    resultado.AddMensagem("A data de entrega deve ser menor ou igual a data atual e não deve ser menor que a data da compra selecionada.")
                    resultado.AddMensagem(" ")
                    resultado.AddMensagem(String.Format("Ordem de compra selecionada: {0}", ocpInfo.NumeroOC_Ocp))
                    resultado.AddMensagem(String.Format("Data da compra selecionada: {0}", ocpInfo.DataGer_Ocp.ToString("dd/MM/yyyy")))
                    Return resultado
                End If
            End If

            ' The date passed both bounds.
            resultado.Sucesso = True
            Return resultado

        Catch ex As Exception
            Throw
        End Try
    End Function


    ''' <summary>
    ''' Disbursement is checked once per distinct payment month of the processes in
    ''' _listaDeProcessos, and the messages of every failing month are gathered.
    ''' </summary>
    Public Function VerificaDesembolsoAcompEntrega(ByVal empresa As Integer, ByVal obra As String) As Comp.ResultadoExecucao
        Dim RetDS As New Comp.ResultadoExecucao
        Dim dsDadosProc As UAUADODB.Recordset
        Dim gerD As New Comp.GerDesembolso
        Dim strMsgAdd As String = ""
        Try
            RetDS.Sucesso = True
            ' Each row holds one distinct month as "MM/yyyy", produced by
            ' RetornarMesesDasParcelas.
            dsDadosProc = RetornarMesesDasParcelas(empresa, obra)
            Do While dsDadosProc.EOF = False
                ' RetDS is overwritten on each pass, so after the loop it reflects only the last
                ' month checked.
                RetDS = gerD.VerificarDesembolsoObra(empresa, obra, CStr(dsDadosProc.Fields("Mes").Value), 0, 0)
                If Not RetDS.Sucesso Then
                    strMsgAdd = strMsgAdd & RetDS.Mensagem & vbNewLine
                End If
                dsDadosProc.MoveNext()
            Loop
            ' This step turns an earlier failure back into the result. With three months where
            ' only the middle one fails, RetDS would show the last month's success, but strMsgAdd
            ' holds the middle month's message, so the result becomes a failure carrying it.
            If strMsgAdd <> "" Then
                RetDS.LimparMensagem()
                RetDS.Sucesso = False
                RetDS.Mensagem = strMsgAdd
            End If
            ' The process list is emptied only when the checks finish. If an exception is thrown,
            ' the list keeps its contents.
            _listaDeProcessos.Clear()
            Return RetDS

        Catch ex As Exception
            Throw
        End Try
    End Function


    ''' <summary>
    ''' Returns one row per distinct month in which installments of the listed processes are due. At
    ''' least one process must be in _listaDeProcessos, because with none, Substring gets length -1
    ''' and throws.
    ''' </summary>
    Private Function RetornarMesesDasParcelas(empresa As Integer, obra As String) As UAUADODB.Recordset
        Dim processosDoRomaneio As New List(Of String)
        Dim processosDoRomaneioSTR As String = ""
        Dim dadosProcessos As New DAL.SqlClientEntity
        Dim Query As New Text.StringBuilder
        Try
            ' The numbers are integers, so they go into the IN list unquoted. For example, 12 and
            ' 15 build "12,15," and the last comma is then cut off.
            For Each processo As Integer In _listaDeProcessos
                processosDoRomaneioSTR += String.Format("{0},", processo)
            Next
            processosDoRomaneioSTR = processosDoRomaneioSTR.Substring(0, processosDoRomaneioSTR.Length - 1)

            ' RIGHT('0' + month, 2) pads the month to two digits, so month 3 becomes "03",
            ' followed by "/" and the four-digit year. GROUP BY then leaves each month only once.
            Query.AppendLine(String.Format("SELECT * FROM ( SELECT RIGHT('0' + CONVERT(VARCHAR(2), DATEPART(MONTH, Parc_Proc.DtPagParc_Proc)), 2) + '/' + CONVERT(VARCHAR(4), DATEPART(YEAR, Parc_Proc.DtPagParc_Proc)) AS Mes
                                                    FROM Parc_Proc
                                                      WHERE Parc_Proc.Empresa_proc = {0}
                                                         AND Parc_Proc.Obra_Proc = '{1}'
                                                         AND Parc_Proc.Num_Proc IN ({2})
                                                   ) AS Tab
                                                   GROUP BY Tab.Mes", empresa, Replace(obra, "'", "''"), processosDoRomaneioSTR))

            Return dadosProcessos.LoadSqlRecordset(Query.ToString, Nothing, UAUADODB.CommandTypeEnum.adCmdText)

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Succeeds unless the user lacks the required permission. In that case the message names the
    ''' company, site and process involved.
    ''' </summary>
    Public Function VerificarPermissaoUsuario(usuarioLogado As String, CodEmpresa As String, CodObra As String, CodProcesso As String) As Comp.ResultadoExecucao
        Dim oSeguranca As New Comp.Seguranca.ValidadePermissao
        Dim resultado As New Comp.ResultadoExecucao
        Dim gerObras As New Comp.GerObras
        Dim gerEmpresas As New Comp.GerEmpresas

        Try
            resultado.Sucesso = True
            Using oPermissoes As New Comp.GerPermissoes
                ' Confirming a delivery needs the Autorizacao_Aprovacao level on the "ALACOMPENT"
                ' permission for this company and site.
                oSeguranca = oPermissoes.UsuarioPossuiPermissao(usuarioLogado, CodEmpresa, CodObra, "ALACOMPENT", Comp.EnumPermissaoUAU.Autorizacao_Aprovacao)
                If Not oSeguranca.TemPermissao Then
                    resultado.Sucesso = False
                    ' The descriptions of the company and site are looked up only when permission
                    ' is denied, to make the message readable.
                    resultado.Mensagem = oSeguranca.MensValidacao & vbNewLine & "No seguinte processo: " & vbNewLine & vbNewLine & "Empresa: " & CodEmpresa & " - " & CStr(gerEmpresas.ConsultarEmpresaChave(CodEmpresa).Desc_emp) & " Obra: " & CodObra & " - " & CStr(gerObras.ConsultarObraChave(CodEmpresa, CodObra).Descr_obr) & " Processo: " & CodProcesso & vbNewLine
                End If
            End Using
            Return resultado
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Succeeds when the process still matches at least one allowed state. Types 2 and 0 qualify
    ''' only if there is no Saida row, or if that row has ControlaEst_sai = 0. Types 11, 10 and 4
    ''' qualify whatever Saida holds.
    ''' </summary>
    Public Function VerificarProcessoSaida(CodEmpresa As String, CodObra As String, CodProcesso As String) As Comp.ResultadoExecucao
        Dim Retorno As New Comp.ResultadoExecucao
        Dim QueryF As New StringBuilder
        Dim objProcesso As New Repositorio.Dados_Proc
        Try
            QueryF.Append(" SELECT * FROM Dados_proc ")
            QueryF.Append(" LEFT JOIN Saida  ON Empresa_proc = empresa_sai AND obra_proc = obra_sai AND num_Proc = NumProc_sai ")
            QueryF.Append(" Where ((((Tipodoc_Proc = 2 OR Tipodoc_Proc = 0) AND (Empresa_sai IS NULL OR ControlaEst_sai = 0)) OR Tipodoc_Proc = 11) OR (Tipodoc_Proc = 10) OR (Tipodoc_Proc = 4) ) ")
            ' The company and process codes are converted to numbers before being joined into the
            ' SQL, so a non-numeric code throws here instead of reaching the query. The site has
            ' its single quotes doubled.
            QueryF.Append(" AND  Empresa_Proc = " & CInt(CShort(CodEmpresa)) & " AND Obra_Proc = '" & Replace(CodObra, "'", "''") & "' AND Num_Proc = " & CInt(CStr(CodProcesso)))

            ' Runs the assembled SQL as given.
            objProcesso.loadDefaultView(QueryF.ToString())

            ' Any matching row is enough, because the filters already encode every allowed state.
            If objProcesso.RowCount > 0 Then
                Retorno.Sucesso = True
            Else
                Retorno.Sucesso = False
                Retorno.Mensagem = "Não será possível cancelar a entrega do processo: " & CodProcesso & vbNewLine & ", pois não se encontra mais em condições que permitem seu cancelamento de entrega. "
            End If
            Return Retorno
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Succeeds when a Volta row is found for the process's month. The first try links the process
    ''' through its ItemProcSI items, and the second through ProcVinc.
    ''' </summary>
    Public Function VerificarProcessoAberto(ByVal CodEmpresa As String, ByVal CodObra As String, ByVal CodProcesso As String) As Comp.ResultadoExecucao
        Dim strQueryF As New StringBuilder
        Dim Retorno As New Comp.ResultadoExecucao
        Dim objProcesso As New Repositorio.Dados_Proc
        Dim objVolta As New Repositorio.Volta

        Try
            With objProcesso
                .Query.AddResultColumn(Repositorio.Dados_Proc.ColumnNames.Num_Proc)

                .Joins.Add("ItemProcSI", DAL.JoinParameter.enumJoinType.InnerJoin)
                .Joins("ItemProcSI").Empresa_proc.JoinColumn = "Empresa_itsi"
                .Joins("ItemProcSI").Obra_Proc.JoinColumn = "Obra_itsi"
                .Joins("ItemProcSI").Num_Proc.JoinColumn = "NumProc_itsi"

                .Joins.Add("Volta", DAL.JoinParameter.enumJoinType.LeftJoin)
                ' The left join matches Volta on company, site and the item's PLMes month.
                ' Filtering on Empresa_vo then keeps only items whose month has a Volta row.
                .Joins("Volta").AddJoinCondition(.Joins("ItemProcSI"), Repositorio._ItemProcSI.Parameters.Empresa_itsi, DAL.WhereParameter.Operand.Igual).JoinColumn = "Empresa_vo"
                .Joins("Volta").AddJoinCondition(.Joins("ItemProcSI"), Repositorio._ItemProcSI.Parameters.Obra_itsi, DAL.WhereParameter.Operand.Igual).JoinColumn = "Obra_vo"
                .Joins("Volta").AddJoinCondition(.Joins("ItemProcSI"), Repositorio._ItemProcSI.Parameters.PLMes_itsi, DAL.WhereParameter.Operand.Igual).JoinColumn = "Mes_vo"

                .Where.Empresa_proc.Value = CShort(CodEmpresa)
                .Where.Obra_Proc.Value = CodObra
                .Where.Num_Proc.Value = CInt(CodProcesso)
                .Query.AddWhereParemeter(DAL.WhereParameter.Conj.AND_, " Empresa_vo ", SqlDbType.VarChar, DAL.WhereParameter.Operand.Diferente_or_IS_NOT_NULL, "")

                ' "AND" joins the key filters and the Empresa_vo filter, so every one of them must
                ' hold.
                .Query.Load("AND")

            End With
            ' The second attempt starts from a new Dados_Proc, so no joins or filters carry over
            ' from the first query.
            If objProcesso.RowCount = 0 Then
                'caso não encontre a reserva vinculada
                objProcesso = New Repositorio.Dados_Proc
                With objProcesso
                    .Query.AddResultColumn(Repositorio.Dados_Proc.ColumnNames.Num_Proc)

                    .Joins.Add("ProcVinc", DAL.JoinParameter.enumJoinType.InnerJoin)
                    .Joins("ProcVinc").Empresa_proc.JoinColumn = "Empresa_PrVinc"
                    .Joins("ProcVinc").Obra_Proc.JoinColumn = "Obra_PrVinc"
                    .Joins("ProcVinc").Num_Proc.JoinColumn = "NumProcVinc_PrVinc"

                    .Joins.Add("Volta", DAL.JoinParameter.enumJoinType.LeftJoin)
                    ' Same Volta test as above, but the month comes from the linked process's
                    ' PLMes_PrVinc.
                    .Joins("Volta").AddJoinCondition(.Joins("ProcVinc"), Repositorio._ProcVinc.Parameters.Empresa_PrVinc, DAL.WhereParameter.Operand.Igual).JoinColumn = "Empresa_vo"
                    .Joins("Volta").AddJoinCondition(.Joins("ProcVinc"), Repositorio._ProcVinc.Parameters.Obra_PrVinc, DAL.WhereParameter.Operand.Igual).JoinColumn = "Obra_vo"
                    .Joins("Volta").AddJoinCondition(.Joins("ProcVinc"), Repositorio._ProcVinc.Parameters.PLMes_PrVinc, DAL.WhereParameter.Operand.Igual).JoinColumn = "Mes_vo"

                    .Where.Empresa_proc.Value = CShort(CodEmpresa)
                    .Where.Obra_Proc.Value = CodObra
                    .Where.Num_Proc.Value = CInt(CodProcesso)
                    .Query.AddWhereParemeter(DAL.WhereParameter.Conj.AND_, " Empresa_vo ", SqlDbType.VarChar, DAL.WhereParameter.Operand.Diferente_or_IS_NOT_NULL, "")

                    .Query.Load("AND")

                End With
            End If

            ' Both attempts finding no row means neither path found a Volta row for the month, and
            ' cancelling is refused.
            If objProcesso.RowCount > 0 Then
                Retorno.Sucesso = True
            Else
                Retorno.Sucesso = False
                Retorno.Mensagem = "Não será possível cancelar a entrega do processo: " & CodProcesso & vbNewLine & ", pois o mês foi fechado. "
            End If
            Return Retorno
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Fails when the process has any installment whose Conf_proc contains "Q" and whose
    ''' StatusParc_proc is not 0.
    ''' </summary>
    Public Function VerificarParcelaProcesso(ByVal CodEmpresa As String, ByVal CodObra As String, ByVal CodProcesso As String) As Comp.ResultadoExecucao
        Dim strQueryF As New StringBuilder
        Dim Retorno As New Comp.ResultadoExecucao
        Dim objProcesso As New Repositorio.Parc_Proc

        Try

            With objProcesso

                .Query.AddResultColumn(Repositorio.Parc_Proc.ColumnNames.Empresa_proc)
                ' Grouping by company gives at most one row, with MAX of the status. Only whether
                ' a row exists is used.
                .Query.AddResultExpression(" MAX(" & Repositorio.Parc_Proc.ColumnNames.StatusParc_proc & ") AS Status ")

                .Where.Empresa_proc.Value = CShort(CodEmpresa)
                .Where.Obra_Proc.Value = CodObra
                .Where.Num_Proc.Value = CInt(CodProcesso)
                .Query.AddWhereParemeter(DAL.WhereParameter.Conj.AND_, " Conf_proc ", SqlDbType.VarChar, DAL.WhereParameter.Operand.[Like], "%Q%")
                .Query.AddWhereParemeter(DAL.WhereParameter.Conj.AND_, " StatusParc_proc ", SqlDbType.VarChar, DAL.WhereParameter.Operand.Diferente, 0)

                .Query.AddGroupBy(Repositorio.Parc_Proc.ColumnNames.Empresa_proc)
                .Query.Load("AND")

            End With
            ' No row means no installment met both filters.
            If objProcesso.RowCount = 0 Then
                Retorno.Sucesso = True
            Else
                Retorno.Sucesso = False
                Retorno.Mensagem = "Não será possível cancelar a entrega do processo: " & CodProcesso & vbNewLine & ", pois possui acréscimo vinculado. "
            End If
            Return Retorno
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Fails when the process has any AcrescDesc_Proc row with Tipo_acd = 1 and Modo_acd = 1.
    ''' </summary>
    Public Function VerificarDescontoProcesso(ByVal CodEmpresa As String, ByVal CodObra As String, ByVal CodProcesso As String) As Comp.ResultadoExecucao
        Dim strQueryF As New StringBuilder
        Dim Retorno As New Comp.ResultadoExecucao
        Dim objProcesso As New Repositorio.Dados_Proc

        Try
                With objProcesso

                    .Query.AddResultColumn(Repositorio.Dados_Proc.ColumnNames.Num_Proc)

                    ' The inner join keeps the process only when it has matching AcrescDesc_Proc
                    ' rows, so RowCount counts those rows.
                    .Joins.Add("AcrescDesc_Proc", DAL.JoinParameter.enumJoinType.InnerJoin)
                .Joins("AcrescDesc_Proc").Empresa_proc.JoinColumn = "Empresa_acd"
                .Joins("AcrescDesc_Proc").Obra_Proc.JoinColumn = "Obra_acd"
                .Joins("AcrescDesc_Proc").Num_Proc.JoinColumn = "NumProc_acd"

                .Where.Empresa_proc.Value = CShort(CodEmpresa)
                    .Where.Obra_Proc.Value = CodObra
                    .Where.Num_Proc.Value = CInt(CodProcesso)
                    .Query.AddWhereParemeter(DAL.WhereParameter.Conj.AND_, " Tipo_acd ", SqlDbType.VarChar, DAL.WhereParameter.Operand.Igual, 1)
                    .Query.AddWhereParemeter(DAL.WhereParameter.Conj.AND_, " Modo_acd ", SqlDbType.VarChar, DAL.WhereParameter.Operand.Igual, 1)

                    .Query.Load("AND")

                End With


                ' Zero rows means no such entry, and cancelling may go on.
                If objProcesso.RowCount = 0 Then
                    Retorno.Sucesso = True
                Else
                    Retorno.Sucesso = False
                    Retorno.Mensagem = "Não será possível cancelar a entrega do processo: " & CodProcesso & vbNewLine & ", pois possui desconto vinculado. "
                End If
                Return Retorno
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Fails when any DadosProcParam row of the process has Adiantamento_ProcPar greater than 0.
    ''' </summary>
    Public Function VerificarAcrescimoProcesso(ByVal CodEmpresa As String, ByVal CodObra As String, ByVal CodProcesso As String) As Comp.ResultadoExecucao
        Dim strQueryF As New StringBuilder
        Dim Retorno As New Comp.ResultadoExecucao
        Dim objProcesso As New Repositorio.Dados_Proc

        Try
            With objProcesso
                .Query.AddResultColumn(Repositorio.Dados_Proc.ColumnNames.Num_Proc)

                ' The inner join on company, site and process number keeps only processes that
                ' have parameter rows.
                .Joins.Add("DadosProcParam", DAL.JoinParameter.enumJoinType.InnerJoin)
                .Joins("DadosProcParam").Empresa_proc.JoinColumn = "Empresa_ProcPar"
                .Joins("DadosProcParam").Obra_Proc.JoinColumn = "Obra_ProcPar"
                .Joins("DadosProcParam").Num_Proc.JoinColumn = "NumProc_ProcPar"

                .Where.Empresa_proc.Value = CShort(CodEmpresa)
                    .Where.Obra_Proc.Value = CodObra
                    .Where.Num_Proc.Value = CInt(CodProcesso)
                    .Query.AddWhereParemeter(DAL.WhereParameter.Conj.AND_, " Adiantamento_ProcPar ", SqlDbType.VarChar, DAL.WhereParameter.Operand.Maior, 0)

                    .Query.Load("AND")

                End With

                ' A process with no parameter rows, or with none above zero, passes this check.
                If objProcesso.RowCount = 0 Then
                    Retorno.Sucesso = True
                Else
                    Retorno.Sucesso = False
                    Retorno.Mensagem = "Não será possível cancelar a entrega do processo: " & CodProcesso & vbNewLine & ", pois possui acréscimo vinculado. "
                End If
                Return Retorno
        Catch ex As Exception
            Throw
        End Try
    End Function


#End Region

End Class
