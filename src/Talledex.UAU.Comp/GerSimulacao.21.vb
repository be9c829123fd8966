' Partial GerSimulacao members that build SQL text, run it through repository objects with
' loadDefaultView and turn the rows into checks used when simulations and quotations are deleted,
' returned or confirmed. Most checks return a ResultadoExecucao that starts with Sucesso = True
' and becomes False, with a message, when blocking rows exist; ExistePedidoStatusErrado and
' VerificaCotacaoGeral return a Boolean instead. The two contract and payment-process validators
' share a pattern: first read Simulacoes by general simulation or by single simulation, collect
' company and quotation keys from those rows, then query the linked tables with them. The
' approval-array builder reads the class-level arraySequenciaAprovPend, so its output depends on
' that field's state at call time.
Imports System.Text

Imports UAU.Api.Repositories.Comprador
Imports Talledex.UAU.Comp.Compras
Imports Talledex.UAU.Dal.Contracts

Imports Talledex.UAU.DAL
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.Sistema
Imports Talledex.UAU.Comp.Getion.Enums
Imports Talledex.UAU.Comp.Suprimentos.Enums
Imports System.Web.Caching
Imports Talledex.UAU.Comp.DtoModels
Imports Talledex.UAU.Repositorio.Enums
Imports Talledex.UAU.Comp.Integracao.Contabilidade
Imports Talledex.UAU.Infra.Integracao
Imports Talledex.UAU.Comp.Suprimentos
Imports Talledex.UAU.Comp.Getion.Extensions
Imports Talledex.UAU.Utils.Import
Imports Talledex.UAU.Comp.Getion
Imports Talledex.UAU.Comp.Getion.BusinessEntity

Partial Public Class GerSimulacao

    ''' <summary>
    ''' Valida se existem pedidos no Estágio 5 (Gerar Compra), com cotação em Status 0,1,2 e processos de pagamento
    ''' vinculados, para o insumo e a cotação informados
    ''' </summary>
    ''' <param name="cotacao">Numero da cotação</param>
    ''' <param name="empresa">Codigo da empresa</param>
    ''' <param name="insumo">Codigo do insumo</param>
    ''' <returns>True quando existir pedido e False caso contrário</returns>
    Public Function ExistePedidoStatusErrado(ByVal cotacao As Integer, ByVal empresa As Int16, ByVal insumo As String, Optional ByVal obra As String = "") As Boolean
        ' Builds one SQL statement; the obra filter is prepared first because it is inserted into
        ' the {1} placeholder between the company and quotation conditions.
        Dim strSQL As New StringBuilder
        Dim objRepCotacao As New Repositorio.Cotacao
        Dim FiltroObra As String = ""
        Try

            ' A blank or whitespace-only obra leaves FiltroObra empty, so the query covers every
            ' obra of the company.
            If Trim(obra) <> "" Then
                ' Without parentheses the value is treated as one obra code, quoted, with single
                ' quotes doubled, e.g. O'1 becomes ('O''1'); anything containing a parenthesis is
                ' treated as a list and normalised by MontarListaObras.
                If InStr(obra, "(") = 0 And InStr(obra, ")") = 0 Then
                    obra = "('" & Replace(obra, "'", "''") & "')"
                Else
                    obra = MontarListaObras(obra)
                End If

                FiltroObra = " AND Obra_temp IN " & obra & " "
            End If

            ' CROSS APPLY merges the insumo temp rows and the service temp rows of each order into
            ' one shape, so Insumo_temp holds either an insumo code or a service code. Contas
            ' unions payment processes with parcels in status 0, 1 or 3 (Tipo 'APagar') and paid
            ' accounts (Tipo 'Pago'), both only when they carry a quotation number, and joins them
            ' by company, obra and quotation. Only stage 5 items of quotations in status 0, 1 or 2
            ' for the given insumo count.
            strSQL.Append(String.Format(" SELECT DISTINCT Empresa_temp, Obra_temp, Insumo_temp, Cotacao_temp, Status_cot, Estagio_temp, Num_Proc, NumPedido_temp, Tipo 
                            FROM Pedidos 
                     CROSS APPLY(SELECT Empresa_temp, Obra_temp, NumPedido_temp, Insumo_temp, Estagio_temp, Cotacao_temp 
                         FROM ItensCot_temp 
                        WHERE Pedidos.Empresa_ped = ItensCot_temp.Empresa_temp AND Pedidos.Obra_ped = ItensCot_temp.Obra_temp AND Pedidos.Cod_ped = ItensCot_temp.NumPedido_temp 
                        UNION ALL
                       SELECT Empresa_ServTemp, Obra_ServTemp, NumPedido_ServTemp, Serv_ServTemp, Estagio_ServTemp, Cotacao_ServTemp 
                         FROM ItensCotServ_temp 
                        WHERE ItensCotServ_temp.NumPedido_ServTemp = Pedidos.cod_ped AND ItensCotServ_temp.Obra_ServTemp = Pedidos.Obra_ped AND ItensCotServ_temp.Empresa_ServTemp = Pedidos.Empresa_ped) AS ItensCot_temp 
                   INNER JOIN Cotacao ON Empresa_cot = Empresa_temp AND Num_cot = Cotacao_temp 
                   INNER JOIN ( SELECT Empresa_proc, Obra_proc, Num_proc, NumCot_Proc, Tipo 
                                  FROM (SELECT Parc_Proc.Empresa_proc, Parc_Proc.Obra_proc, Parc_Proc.Num_proc, Dados_Proc.NumCot_Proc, TipoDoc_proc, 'APagar' as Tipo 
                                          FROM Dados_Proc
                               INNER JOIN Parc_Proc ON Dados_Proc.Num_Proc = Parc_Proc.Num_Proc AND Dados_Proc.Obra_Proc = Parc_Proc.Obra_Proc AND Dados_Proc.Empresa_Proc = Parc_Proc.Empresa_Proc 
                               WHERE StatusParc_proc IN (0,1,3) AND Dados_Proc.NumCot_Proc <> 0 
                               GROUP BY Parc_Proc.Empresa_proc, Parc_Proc.Obra_proc, Parc_Proc.Num_proc, Dados_Proc.NumCot_Proc, TipoDoc_proc 
                               UNION 
                               SELECT Empresa_pag, ObraProc_pag, NumProc_pag, NumCot_Pag, TipoProc_pag, 'Pago' as Tipo
                               FROM ContasPagas 
                               WHERE NumCot_Pag <> 0
                               GROUP BY Empresa_pag, ObraProc_pag, NumProc_pag, NumCot_Pag, TipoProc_pag) AS Tab 
                               GROUP BY Empresa_proc, Obra_proc, Num_proc, NumCot_Proc, Tipo) AS Contas 
                        ON Empresa_temp = Empresa_proc AND Obra_temp = Obra_proc AND Cotacao_temp = NumCot_Proc
                  WHERE Empresa_temp = {0}
          {1}  AND Cotacao_temp = {2}
           AND Estagio_temp = 5 AND Status_cot IN (0,1,2) AND Insumo_temp = '{3}' 
           ORDER BY Empresa_temp, Obra_temp, Insumo_temp, NumPedido_temp, Status_cot, Estagio_temp, Num_Proc, Tipo ", empresa, FiltroObra, cotacao, Replace(insumo, "'", "''")))

            ' Runs the statement and loads the rows into the repository; only the row count is
            ' used afterwards.
            objRepCotacao.loadDefaultView(strSQL.ToString)

            ' The Boolean result is set through numeric values: 0 converts to False (no matching
            ' order) and 1 to True (at least one row found).
            If objRepCotacao.RowCount = 0 Then
                ExistePedidoStatusErrado = 0
            Else
                ExistePedidoStatusErrado = 1
            End If

        Catch ex As System.Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Normalises a parenthesised, comma-separated obra list into a fully quoted SQL IN list.
    ''' Example: ('A', B ,'C''D') strips to 'A', B ,'C''D'; the items become A, B and C'D after
    ''' unquoting, and are re-quoted as ('A','B','C''D'). An input of () yields a single empty item,
    ''' giving ('').
    ''' </summary>
    Private Function MontarListaObras(ByVal obras As String) As String
        Dim itens As New List(Of String)
        Dim texto As String = Trim(obras)
        ' Only one leading and one trailing parenthesis are removed; inner text is split as is on
        ' commas, so an obra code containing a comma would be split in two.
        If texto.StartsWith("(") Then texto = texto.Substring(1)
        If texto.EndsWith(")") Then texto = texto.Substring(0, texto.Length - 1)
        For Each item As String In texto.Split(","c)
            Dim valor As String = Trim(item)
            ' The length check of at least 2 keeps a lone quote character from being read as an
            ' empty quoted value; doubled quotes inside a quoted item are collapsed so the
            ' re-escaping below does not double them again.
            If valor.Length >= 2 AndAlso valor.StartsWith("'") AndAlso valor.EndsWith("'") Then
                valor = valor.Substring(1, valor.Length - 2).Replace("''", "'")
            End If
            itens.Add("'" & Replace(valor, "'", "''") & "'")
        Next
        Return "(" & String.Join(",", itens) & ")"
    End Function

    ''' <summary>
    ''' Returns Sucesso = False with a message when contract items were generated from the
    ''' simulation's quotations, which blocks deleting the simulation or removing its approvals;
    ''' retornandoSimulacao only selects the wording.
    ''' </summary>
    Public Function ValidarCotacaoVinculadaEmContrato(empresa As Int16, simulacao As Integer, numCotacao As Integer, ByVal simulacaoGeral As Integer, ByVal tipoCotacao As Byte, ByVal retornandoSimulacao As Boolean) As ResultadoExecucao
        Dim exibirMensagem As Boolean = True
        Dim strSQL As New StringBuilder
        Dim strNumCotacao As String = ""
        Dim strNumEmpresa As String = ""
        Dim objRepSimulacao As New Repositorio.Simulacoes
        Dim retorno As New ResultadoExecucao

        Try
            retorno.Sucesso = True

            Dim gerCotacao As New GerCotacao

            ' The check proceeds when the type equals GerCotacao.TipoCotacao.Servico or
            ' CotacaoServico reports the type as service; any other type returns success at once.
            If tipoCotacao <> GerCotacao.TipoCotacao.Servico AndAlso Not gerCotacao.CotacaoServico(tipoCotacao) Then
                Return retorno
            End If

            strSQL.Append(" SELECT * FROM Simulacoes ")
            ' With a general simulation number every Simulacoes row of that general simulation for
            ' the quotation is read, possibly across companies; otherwise only the one simulation
            ' of the given company.
            If simulacaoGeral > 0 Then
                strSQL.AppendLine(" WHERE NumSmlG_sml = " & simulacaoGeral & "  AND NumCot_sml = " & numCotacao)
            Else
                strSQL.AppendLine(" WHERE Numero_Sml = " & simulacao & "   AND Empresa_sml = " & empresa & "   AND NumCot_sml = " & numCotacao)
            End If

            objRepSimulacao.loadDefaultView(strSQL.ToString)

            ' No simulation rows means nothing can be linked to a contract, so success is
            ' returned; this also guarantees the key lists below are non-empty before their last
            ' character is cut.
            If objRepSimulacao.RowCount = 0 Then
                Return retorno
            End If

            Do While Not CType(objRepSimulacao.DefaultView, UAUADODB.RecordsetClass).EOF
                ' Builds distinct comma-terminated lists by searching for the value wrapped in
                ' commas inside the list with a comma prepended. Example: with strNumCotacao =
                ' 112, the search for 12 looks for ,12, in ,112, and finds nothing, so 12 is still
                ' appended, giving 112,12,.
                strNumCotacao = strNumCotacao & IIf(InStr("," & strNumCotacao, "," & CType(objRepSimulacao.GetColumn("NumCot_sml"), String) & ",") = 0, objRepSimulacao.GetColumn("NumCot_sml") & ",", "")
                strNumEmpresa = strNumEmpresa & IIf(InStr("," & strNumEmpresa, "," & CType(objRepSimulacao.GetColumn("Empresa_sml"), String) & ",") = 0, objRepSimulacao.GetColumn("Empresa_sml") & ",", "")
                objRepSimulacao.MoveNext()
            Loop
            CType(objRepSimulacao.DefaultView, UAUADODB.RecordsetClass).MoveFirst()
            ' Drops the trailing comma so each list can be placed inside SQL IN ( ).
            strNumCotacao = Microsoft.VisualBasic.Left(strNumCotacao, Len(strNumCotacao) - 1)
            strNumEmpresa = Microsoft.VisualBasic.Left(strNumEmpresa, Len(strNumEmpresa) - 1)

            strSQL.Clear()

            ' The service branch matches contract items through ItensContratoCotServ and
            ' ItensSimuladosServ; the other branch uses ItensContratoCotIns and ItensSimulados,
            ' comparing the insumo code with Serv_itens. In both, EXISTS keeps only contract items
            ' whose company, quotation, item code and supplier appear in a simulation of that
            ' quotation.
            Select Case gerCotacao.CotacaoServico(tipoCotacao)

                Case True

                    strSQL.Append(" SELECT CONTRATOS.Empresa_cont, CONTRATOS.Obra_cont, CONTRATOS.Cod_cont" _
                                  & " FROM CONTRATOS " _
                                  & " INNER JOIN ITENSCONTRATO" _
                                  & " ON EMPRESA_ITENS = EMPRESA_CONT" _
                                  & " AND CONTRATO_ITENS = COD_CONT " _
                                  & " INNER JOIN ItensContratoCotServ " _
                                  & "    ON ItensContratoCotServ.Empresa_ItCotServ = ItensContrato.Empresa_itens " _
                                  & "    AND ItensContratoCotServ.Serv_ItCotServ = ItensContrato.Serv_itens " _
                                  & "    AND ItensContratoCotServ.Contrato_ItCotServ = ItensContrato.Contrato_itens " _
                                  & "    AND ItensContratoCotServ.Item_ItCotServ = ItensContrato.Item_itens " _
                                  & " WHERE ItensContratoCotServ.Cotacao_ItCotServ IN ( " & CType(strNumCotacao, String) & ") " _
                                  & "   AND Empresa_cont IN ( " & CType(strNumEmpresa, String) & ") " _
                                  & "   AND EXISTS (SELECT * FROM SIMULACOES " _
                                  & "                INNER JOIN ITENSSIMULADOSSERV ON Empresa_SimServ = Empresa_sml " _
                                  & "                   AND NumSimu_SimServ = Numero_sml " _
                                  & "                   AND Cotacao_SimServ = NumCot_sml " _
                                  & "                Where Empresa_itens = Empresa_sml " _
                                  & "                   AND NumCot_sml = Cotacao_ItCotServ " _
                                  & "                   AND Serv_SimServ = Serv_itens " _
                                  & "                   AND CodForn_SimServ = CodForn_ItCotServ) ")

                Case False

                    strSQL.Append(" SELECT CONTRATOS.Empresa_cont, CONTRATOS.Obra_cont, CONTRATOS.Cod_cont" _
                                  & " FROM CONTRATOS " _
                                  & " INNER JOIN ITENSCONTRATO" _
                                  & " ON EMPRESA_ITENS = EMPRESA_CONT" _
                                  & " AND CONTRATO_ITENS = COD_CONT " _
                                  & " INNER JOIN ItensContratoCotIns " _
                                  & "    ON ItensContratoCotIns.Empresa_ItContCot = ItensContrato.Empresa_itens " _
                                  & "  AND ItensContratoCotIns.CodIns_ItContCot = ItensContrato.Serv_itens " _
                                  & "  AND ItensContratoCotIns.Contrato_ItContCot = ItensContrato.Contrato_itens " _
                                  & "  AND ItensContratoCotIns.Item_ItContCot = ItensContrato.Item_itens " _
                                  & " WHERE ItensContratoCotIns.Cotacao_ItContCot IN( " & CType(strNumCotacao, String) & ") " _
                                  & "   AND Empresa_cont IN(  " & CType(strNumEmpresa, String) & ") " _
                                  & "   AND EXISTS (SELECT * FROM SIMULACOES " _
                                  & "                INNER JOIN ITENSSIMULADOS ON Empresa_Sim = Empresa_sml " _
                                  & "                   AND NumSimu_Sim = Numero_sml " _
                                  & "                   AND Cotacao_Sim = NumCot_sml " _
                                  & "                Where Empresa_itens = Empresa_sml " _
                                  & "                   AND NumCot_sml = Cotacao_ItContCot " _
                                  & "                   AND CodIns_Sim = Serv_itens " _
                                  & "                   AND CodForn_Sim = CodForn_ItContCot) ")
            End Select

            ' A new repository object receives the contract query, leaving the Simulacoes rows
            ' behind.
            objRepSimulacao = New Repositorio.Simulacoes
            objRepSimulacao.loadDefaultView(strSQL.ToString)

            ' Any contract row blocks the operation; the detail lists all collected companies and
            ' quotations but only the obra and contract code of the first contract row returned.
            If Not CType(objRepSimulacao.DefaultView, UAUADODB.RecordsetClass).EOF Then
                If retornandoSimulacao Then
                    retorno.Mensagem = "Não é possível remover as aprovações da simulação, pois existem itens vinculados ao contrato." & vbCrLf
                Else
                    retorno.Mensagem = "Não é possível excluir a simulação, pois existem itens vinculados ao contrato." & vbCrLf
                End If
                retorno.AddMensagem("Empresa(s): " & strNumEmpresa & vbCrLf &
                                    "Cotação(ões): " & strNumCotacao & vbCrLf &
                                    "Obra: " & objRepSimulacao.GetColumn("Obra_cont") & "." & vbCrLf &
                                    "Contrato: " & objRepSimulacao.GetColumn("Cod_cont") & "." & vbCrLf)
                retorno.Sucesso = False
            End If
            Return retorno

        Catch ex As System.Exception
            Throw
        End Try
    End Function
    ''' <summary>
    ''' Returns Sucesso = False with one detail block per payment process when service items
    ''' confirmed in the simulation already produced payment processes of origin type
    ''' GerProcessoPagamento.TipoOrigemProcesso.Valor26; non-service quotation types return success
    ''' without querying.
    ''' </summary>
    Public Function ValidarCotacaoServVinculadaProcessoPgto(empresa As Int16, simulacao As Integer, numCotacao As Integer, ByVal simulacaoGeral As Integer, ByVal tipoCotacao As Byte, ByVal retornandoSimulacao As Boolean) As ResultadoExecucao
        Dim strSQL As New StringBuilder
        Dim strNumCotacao As String = ""
        Dim objRepSimulacao As New Repositorio.Simulacoes
        Dim retorno As New ResultadoExecucao

        Try
            retorno.Sucesso = True

            Dim gerCotacao As New GerCotacao
            If Not gerCotacao.CotacaoServico(tipoCotacao) Then
                Return retorno
            End If

            strSQL.Append(" SELECT * FROM Simulacoes ")
            If simulacaoGeral > 0 Then
                strSQL.AppendLine(" WHERE NumSmlG_sml = " & simulacaoGeral & "  AND NumCot_sml = " & numCotacao)
            Else
                strSQL.AppendLine(" WHERE Numero_Sml = " & simulacao & "   AND Empresa_sml = " & empresa & "   AND NumCot_sml = " & numCotacao)
            End If

            objRepSimulacao.loadDefaultView(strSQL.ToString)

            If objRepSimulacao.RowCount = 0 Then
                Return retorno
            End If

            Do While Not CType(objRepSimulacao.DefaultView, UAUADODB.RecordsetClass).EOF
                ' Each simulation row adds one parenthesised condition pairing its company and
                ' quotation with the process origin type, joined by OR. Example: rows (1, 10) and
                ' (2, 20) give (… = 1 … = 10 …) OR (… = 2 … = 20 …) OR followed by a space.
                strNumCotacao = strNumCotacao & "( ItensSimuladosConfServ.Empresa_SimcServ = " & objRepSimulacao.GetColumn("Empresa_sml") & " AND ItensSimuladosConfServ.Cotacao_SimcServ = " & objRepSimulacao.GetColumn("NumCot_sml") & " AND TipoProc_dproc = " & GerProcessoPagamento.TipoOrigemProcesso.Valor26 & ") OR "
                objRepSimulacao.MoveNext()
            Loop
            CType(objRepSimulacao.DefaultView, UAUADODB.RecordsetClass).MoveFirst()
            ' Cutting three characters removes the final OR and its trailing space, leaving a
            ' valid WHERE expression; the earlier RowCount check ensures at least one condition
            ' exists.
            strNumCotacao = Microsoft.VisualBasic.Left(strNumCotacao, Len(strNumCotacao) - 3)

            strSQL.Clear()
            ' Confirmed service items are matched to vwDadosProc by company, obra, quotation and
            ' supplier, so a process is reported only for the supplier that was confirmed;
            ' DISTINCT gives one row per process per simulation item key.
            strSQL.Append("SELECT DISTINCT Empresa_SimcServ, Obra_SimcServ, Cotacao_SimcServ, NumSimu_SimcServ, CodForn_SimcServ, NumProc_dproc 
                          FROM ItensSimuladosConfServ 
                         INNER JOIN vwDadosProc 
                           ON  ItensSimuladosConfServ.Empresa_SimcServ = vwDadosProc.Empresa_dproc 
                           AND ItensSimuladosConfServ.Obra_SimcServ = vwDadosProc.Obra_dproc 
                           AND ItensSimuladosConfServ.Cotacao_SimcServ = vwDadosProc.NumCot_dproc 
                           AND ItensSimuladosConfServ.CodForn_SimcServ = vwDadosProc.CodForn_dproc 
                         WHERE " & CType(strNumCotacao, String))

            ' The same repository object is reloaded with the process query, replacing the
            ' Simulacoes rows.
            objRepSimulacao.loadDefaultView(strSQL.ToString)

            If Not CType(objRepSimulacao.DefaultView, UAUADODB.RecordsetClass).EOF Then
                If retornandoSimulacao Then
                    retorno.Mensagem = "Não será possível retornar a simulação, pois foram gerados processos de pagamento." & vbCrLf
                Else
                    retorno.Mensagem = "Não será possível excluir a simulação, pois foram gerados processos de pagamento." & vbCrLf
                End If

                ' Every returned process row adds its own detail block, separated by a blank line.
                Do While Not CType(objRepSimulacao.DefaultView, UAUADODB.RecordsetClass).EOF
                    retorno.AddMensagem("Empresa: " & objRepSimulacao.GetColumn("Empresa_SimcServ") & vbCrLf &
                                    "Cotação: " & objRepSimulacao.GetColumn("Cotacao_SimcServ") & vbCrLf &
                                    "Obra: " & objRepSimulacao.GetColumn("Obra_SimcServ") & vbCrLf &
                                    "Número processo: " & objRepSimulacao.GetColumn("NumProc_dproc") & vbCrLf &
                                    vbCrLf)
                    objRepSimulacao.MoveNext()
                Loop

                retorno.Sucesso = False
            End If

            Return retorno

        Catch ex As System.Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Returns True and sets numCotGeral to the general quotation number when the quotation belongs
    ''' to one; otherwise returns False with numCotGeral = -1, either because the quotation does not
    ''' exist or because it has no general quotation.
    ''' </summary>
    Public Function VerificaCotacaoGeral(ByVal empresa As Int16, ByVal cotacao As Int32, ByRef numCotGeral As Int32) As Boolean
        'Verifica se a cotação esta vinculada a cotação global
        Dim objRepCotacao As New Repositorio.Cotacao
        Dim sCommand As String

        Try
            ' COALESCE turns a null general-quotation number into 0 so the greater-than-zero test
            ' below treats it as not linked.
            sCommand = "SELECT Num_cot, COALESCE(NumCotG_cot, 0) AS NumCotG_cot FROM Cotacao WHERE Empresa_cot = " & empresa & " AND Num_cot = " & cotacao

            objRepCotacao.loadDefaultView(sCommand)
            ' The -1 is set only after the query has run; if loadDefaultView throws, the caller's
            ' numCotGeral keeps its previous value.
            numCotGeral = -1

            If objRepCotacao.RowCount = 0 Then
                Return False
            Else
                If objRepCotacao.NumCotG_cot > 0 Then
                    numCotGeral = objRepCotacao.NumCotG_cot
                    Return True
                Else
                    Return False
                End If
            End If

        Catch ex As System.Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns the loaded ItensSimuladosConf repository itself so the caller can read its rows; the
    ''' join to ItensCotacao includes the payment condition, so Marca_item comes from the supplier's
    ''' quote under the same condition, and the join to Simulacoes supplies NumSmlG_sml.
    ''' </summary>
    Public Function ConsultarInsumosSimulacaoConfPorSimulacao(ByVal simulacao As Integer, ByVal empresa As Integer, ByVal cotacao As Integer, Optional ByVal obra As String = "") As ItensSimuladosConf
        Dim strSql As New StringBuilder
        Dim objItemSimulacaoConf As New ItensSimuladosConf

        Try
            strSql.Append(String.Format(" SELECT ItensSimuladosConf.Empresa_Simc
	                            ,ItensSimuladosConf.Obra_Simc
	                            ,ItensSimuladosConf.Cotacao_simc
	                            ,ItensSimuladosConf.NumSimu_Simc
	                            ,ItensSimuladosConf.CodIns_Simc
	                            ,ItensSimuladosConf.CodForn_Simc
	                            ,ItensSimuladosConf.Condicao_Simc
	                            ,ItensSimuladosConf.QtdeSimu_Simc
	                            ,ItensSimuladosConf.Aprovado_Simc
	                            ,ItensSimuladosConf.Preco_Simc
	                            ,ItensCotacao.Marca_item
	                            ,ItensSimuladosConf.Ipi_Simc
	                            ,ItensSimuladosConf.ObraFisc_Simc
	                            ,Simulacoes.NumSmlG_sml
                             FROM ItensSimuladosConf
                             INNER JOIN ItensCotacao
	                             ON ItensSimuladosConf.Empresa_simc = ItensCotacao.Empresa_item
		                             AND ItensSimuladosConf.Cotacao_simc = ItensCotacao.NumCot_item
		                             AND ItensSimuladosConf.CodIns_simc = ItensCotacao.CodIns_item
		                             AND ItensSimuladosConf.CodForn_simc = ItensCotacao.CodForn_item
		                             AND ItensSimuladosConf.Condicao_simc = ItensCotacao.CondPag_item
                             INNER JOIN Simulacoes
	                             ON ItensSimuladosConf.Empresa_Simc = Simulacoes.Empresa_sml
		                             AND ItensSimuladosConf.NumSimu_Simc = Simulacoes.Numero_Sml
		                             AND ItensSimuladosConf.Cotacao_simc = Simulacoes.NumCot_sml  
	                               WHERE Simulacoes.Numero_Sml = {0}   
	                                 AND Simulacoes.Empresa_sml = {1}   
		                             AND Simulacoes.NumCot_sml = {2}", simulacao, empresa, cotacao))

            ' A null or empty obra adds no filter, returning confirmed items of every obra; the
            ' obra value has its single quotes doubled.
            If Not String.IsNullOrEmpty(obra) Then
                strSql.AppendLine(String.Format(" AND ItensSimuladosConf.Obra_Simc = '{0}'", Replace(obra, "'", "''")))
            End If

            objItemSimulacaoConf.loadDefaultView(strSql.ToString())

            Return objItemSimulacaoConf
        Catch
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Reads the confirmed insumo items and confirmed service items of one simulation into one
    ''' result; service codes arrive in the CodIns_Simc column, and UNION removes duplicate rows.
    ''' </summary>
    Private Function ConsultarItensSimulacaoConf(ByVal empresa As Int16, ByVal cotacao As Int32, ByVal simulacao As Integer) As ItensSimuladosConf
        Dim strSQL As New StringBuilder
        Dim objRepSimulacaoConf As New ItensSimuladosConf

        Try
            strSQL.Append(String.Format("SELECT ItensSimuladosConf.Empresa_Simc, ItensSimuladosConf.Cotacao_simc, ItensSimuladosConf.CodIns_Simc, ItensSimuladosConf.Obra_Simc 
                           FROM ItensSimuladosConf 
                          WHERE Empresa_Simc  = {0}
                            AND Cotacao_Simc   = {1}
                            AND NumSimu_Simc   = {2}
                          UNION
                         SELECT Empresa_SimcServ, Cotacao_SimcServ, Serv_SimcServ, Obra_SimcServ 
                           FROM ItensSimuladosConfServ
                          WHERE Empresa_SimcServ = {3}
                            AND Cotacao_SimcServ = {4}
                            AND NumSimu_SimcServ = {5}", empresa, cotacao, simulacao, empresa, cotacao, simulacao))

            objRepSimulacaoConf.loadDefaultView(strSQL.ToString)

            Return objRepSimulacaoConf
        Catch
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Fails when any confirmed insumo or service item of the quotation has Aprovado equal to 2;
    ''' any such row, in any obra, is enough to block returning the purchase.
    ''' </summary>
    Public Function ValidarCotacaoParcialmenteConfirmada(ByVal empresa As Int16, ByVal cotacao As Int32) As ResultadoExecucao
        Dim resultado As New ResultadoExecucao
        Dim _strSQL As New StringBuilder
        Dim objItensConf As New ItensSimuladosConf

        Try
            resultado.Sucesso = True
            _strSQL.Append(String.Format(" SELECT Aprovado_Simc
                                ,Obra_Simc
                                ,Empresa_Simc
                        FROM ItensSimuladosConf
                        WHERE Empresa_Simc = {0}
                        AND Cotacao_Simc = {1}
                        AND Aprovado_Simc = 2 
                        UNION 
                        SELECT Aprovado_SimcServ
                                ,Obra_SimcServ
                                ,Empresa_SimcServ
                        FROM ItensSimuladosConfServ
                        WHERE Empresa_SimcServ = {2}
                        AND Cotacao_SimcServ = {3}
                        AND Aprovado_SimcServ = 2", empresa, cotacao, empresa, cotacao))

            ' Only the row count is tested; the selected columns do not affect the result.
            objItensConf.loadDefaultView(_strSQL.ToString())

            If objItensConf.RowCount <> 0 Then
                resultado.Mensagem = "Cotação " & cotacao & " da empresa " & empresa & " já foi parcialmente confirmada!." & vbCrLf & "Para retornar a compra é necessário retornar as partes confirmadas da cotação."
                resultado.Sucesso = False
            End If

            Return resultado

        Catch
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Builds the approval records for confirming a quotation. With no pending sequence it returns
    ''' one record for the user's department and role with the given justification. Otherwise it
    ''' returns one record per pending entry plus a final record for the user's department and role
    ''' with justification 0; e.g. two pending entries give three records.
    ''' </summary>
    Private Function MontarArrayAprovacaoSimulacaoConfInfo(ByVal dados As Suprimentos.SimulacaoConfCotacao, ByVal justificativa As Integer) As AprovacaoSimulacaoConfInfo()
        Dim lstDados As New List(Of AprovacaoSimulacaoConfInfo)
        Dim objItem As New AprovacaoSimulacaoConfInfo

        Try

            If IsNothing(arraySequenciaAprovPend) Then
                objItem.Empresa_apSC = dados.empresa
                objItem.NumJusAprov_apSC = justificativa
                objItem.CodDep_ApSC = dados.departamentoUsr
                objItem.CodCargo_ApSC = dados.cargoUsr
                lstDados.Add(objItem)
            Else
                For i = 0 To arraySequenciaAprovPend.GetUpperBound(0)
                    ' A new instance per iteration is required, since adding the same object
                    ' repeatedly would make every list entry the same record.
                    objItem = New AprovacaoSimulacaoConfInfo
                    objItem.Empresa_apSC = dados.empresa
                    objItem.NumJusAprov_apSC = justificativa

                    ' A null department or role in the pending entry leaves that property at its
                    ' default value in the record.
                    If Not IsNothing(arraySequenciaAprovPend(i).CodigoDepartamento) Then
                        objItem.CodDep_ApSC = arraySequenciaAprovPend(i).CodigoDepartamento
                    End If


                    If Not IsNothing(arraySequenciaAprovPend(i).CodigoCargo) Then
                        objItem.CodCargo_ApSC = arraySequenciaAprovPend(i).CodigoCargo
                    End If

                    lstDados.Add(objItem)
                Next

                objItem = New AprovacaoSimulacaoConfInfo
                objItem.Empresa_apSC = dados.empresa
                objItem.NumJusAprov_apSC = 0
                objItem.CodDep_ApSC = dados.departamentoUsr
                objItem.CodCargo_ApSC = dados.cargoUsr
                lstDados.Add(objItem)
            End If

            Return lstDados.ToArray

        Catch
            Throw
        Finally
            ' Clearing the local reference does not affect the records already placed in the
            ' returned array.
            objItem = Nothing
        End Try

    End Function
    ''' <summary>
    ''' Runs the data validation first and stops at its first failure; only valid data reaches the
    ''' approval-structure check, whose failure gets a default message when it returns none.
    ''' </summary>
    Public Function ValidarAprovacaoConfirmacaoCotacao(ByVal dados As Suprimentos.SimulacaoConfCotacao) As ResultadoExecucao
        Dim retorno As New ResultadoExecucao
        Try

            retorno = ValidarDadosAprovacaoConfirmacaoCotacao(dados)
            If Not retorno.Sucesso Then
                Return retorno
            End If

            retorno = ValidarEstruturaAprovacaoConfCotacao(dados)
            If Not retorno.Sucesso Then
                If retorno.Mensagem = "" Then
                    retorno.Mensagem = "Verifique o controle de aprovação para confirmação de cotação."
                End If
                Return retorno
            End If

            Return retorno

        Catch
            Throw
        End Try
    End Function

End Class
