' Keeps backup copies of the contract's two link temp tables: #itensvinculo, which holds links by
' contract, and #itenscontsi, which holds links by contract item. It then compares the working
' tables with those backups to classify the link change and to list the rows added or removed. The
' Clone methods must run before TipoVinculoContrato and the four diff functions, because those
' query the backup tables and fail if any of them is missing. The rest trims repeated comment
' entries, checks a contract's approval history, and checks a newly linked amount against the SI's
' pending balance.
Imports Talledex.UAU.Aspose.Cells
Imports Talledex.UAU.Aspose.Words
Imports Talledex.UAU.CalculoParcelas
Imports Talledex.UAU.CalculoParcelas.Services.Interfaces
Imports Talledex.UAU.Dal.Interfaces
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.Reports.Services
Imports Talledex.UAU.Helpers
Imports Talledex.UAU.Comp
Imports Talledex.UAU.Fiscal
Imports System.Data.SqlClient
Imports Talledex.UAU.DAL

Partial Public Class GerContratosCOM
    ''' <summary>
    ''' Classifies the link state from four row counts: 0 if nothing came back, then 3, 4 or 1 as
    ''' tested below, and 2 otherwise. All four temp tables must already exist, or the query raises
    ''' an error that is rethrown.
    ''' </summary>
    Private Function TipoVinculoContrato() As Byte
        Dim sql As New Text.StringBuilder
        Dim manager As New SqlClientEntity
        Dim rst As UAUADODB.Recordset
        Try
            ' The rows come back in this UNION ALL order, and the reads below rely on it: item
            ' backup, item working table, contract-link backup, contract-link working table.
            sql.AppendLine("SELECT COUNT(*) qtd FROM #itenscontsiBackup
                            UNION ALL
                            SELECT COUNT(*) qtd FROM #itenscontsi
                            UNION ALL
                            SELECT COUNT(*) qtd FROM #itensvinculoBackup
                            UNION ALL
                            SELECT COUNT(*) qtd FROM #itensvinculo")
            rst = manager.LoadSqlRecordset(sql.ToString)

            If rst.RecordCount = 0 Then Return 0

            ' Row 1 is the count of #itenscontsiBackup, whatever the variable names suggest.
            Dim executadoVinbkp As Integer = CInt(rst.Fields(0).Value)
            rst.MoveNext()

            ' Row 2 is the count of #itenscontsi.
            Dim executadoVin As Integer = CInt(rst.Fields(0).Value)
            rst.MoveNext()

            ' Row 3 is the count of #itensvinculoBackup.
            Dim executadoItenscontsibkp As Integer = CInt(rst.Fields(0).Value)
            rst.MoveNext()

            ' Row 4 is the count of #itensvinculo.
            Dim executadoItenscontsi As Integer = CInt(rst.Fields(0).Value)

            ' Returns 3 when the item backup has rows, the item working table is empty and the
            ' contract-link table has rows. For example, counts 5, 0, 0, 3 give 3.
            If executadoVinbkp > 0 AndAlso executadoVin = 0 AndAlso executadoItenscontsi > 0 Then
                Return 3
            End If

            ' Returns 4 when the contract-link backup has rows, the item backup is empty and the
            ' item working table has rows. For example, counts 0, 4, 2, 0 give 4.
            If executadoItenscontsibkp > 0 AndAlso executadoVinbkp = 0 AndAlso executadoVin > 0 Then
                Return 4
            End If

            ' Any other case with rows in the item backup returns 1. For example, counts 5, 5, 0,
            ' 0 give 1.
            If executadoVinbkp > 0 Then
                Return 1
            End If

            ' Reached when the item backup is empty and the 4 case did not match, such as counts
            ' 0, 0, 0, 3.
            Return 2

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Keeps repeated comments under one title and document below the limit. When 20 or more
    ''' matching rows exist, it deletes the single oldest one through GerAnexo, so a count of 20
    ''' drops to 19.
    ''' </summary>
    Private Sub LiberarEspacoComentario(ByVal empresa As Short, ByVal chave As String, ByVal tituloComentario As String)
        Dim sql As New Text.StringBuilder
        Dim comentarios As New Repositorio.Comentario
        Try
            ' Single quotes in the title and key are doubled before they are placed in the SQL
            ' text. The title is matched as a substring through LIKE.
            sql.AppendLine(String.Format("SELECT COUNT(*) FROM Comentario
                             WHERE Comentario_Com LIKE '%{0}%'
                               AND Empresa_Com = {1}
                               AND NumDoc_Com = '{2}'", Replace(tituloComentario, "'", "''"), empresa, Replace(chave, "'", "''")))
            comentarios.LoadFromSqlRepository(sql.ToString)
            If comentarios.DefaultView.Fields(0).Value > 19 Then
                ' TOP(1) with an ascending ORDER BY on DataHora_Com picks the earliest entry. Only
                ' that one row is passed to ExcluirComentario, even when the count is far above
                ' 19.
                comentarios.LoadFromSqlRepository(String.Format("SELECT TOP(1) * FROM Comentario
                                                    WHERE Comentario_Com LIKE '%{0}%'
                                                      AND Empresa_Com = {1}
                                                      AND NumDoc_Com = '{2}'
                                                    ORDER BY DataHora_Com", Replace(tituloComentario, "'", "''"), empresa, Replace(chave, "'", "''")))
                Using gerenciadorAnexo As New GerAnexo
                    gerenciadorAnexo.ExcluirComentario(comentarios.GetToItem(Of ComentarioInfo)())
                End Using
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Takes a fresh snapshot of #itensvinculo into #itensvinculoBackup. This later lets
    ''' VinculosPorContratoAdicionados and VinculosPorContratoRemovidos find the difference.
    ''' </summary>
    Public Sub CloneTabelaTemporariaVinculosPorContrato()
        Dim sql As New Text.StringBuilder
        Dim manager As New SqlClientEntity
        Try
            ' Drops any earlier backup first so the CREATE TABLE below does not fail on a second
            ' call within the same session.
            manager.ExecuteSql("IF OBJECT_ID(N'TEMPDB..#itensvinculoBackup',N'U') IS NOT NULL DROP TABLE #itensvinculoBackup")
            sql.AppendLine("CREATE TABLE #itensvinculoBackup 
                             (
                                 ins_tmp varchar(10) COLLATE database_default NOT NULL,
	                             descrins_tmp varchar(255) COLLATE SQL_Latin1_General_CP1_CI_AI NOT NULL ,
	                             unid_tmp varchar(5) COLLATE SQL_Latin1_General_CP1_CI_AI NOT NULL ,
	                             valorvinc_tmp numeric(18, 6) NOT NULL ,
	                             valoraprov_tmp numeric(18, 6) NULL ,
	                             saldo_tmp numeric(18, 6) DEFAULT 0 NULL ,
	                             serv_tmp varchar(10) COLLATE database_default NOT NULL,
	                             descrserv_tmp varchar(255) COLLATE SQL_Latin1_General_CP1_CI_AI NOT NULL ,
	                             itempl_tmp varchar(50) COLLATE database_default NOT NULL,
	                             contrato_tmp Int NOT NULL ,
	                             produto_tmp Int NOT NULL, 
	                             descrproduto_tmp varchar(255)  COLLATE SQL_Latin1_General_CP1_CI_AI NULL 
                            )")
            manager.ExecuteSql(sql.ToString)
            sql.Clear()
            ' SELECT * fills the listed columns by position, so #itensvinculo must expose its
            ' columns in exactly this order and with compatible types.
            sql.AppendLine("INSERT INTO #itensvinculoBackup
                            ( 
                                 ins_tmp,
	                             descrins_tmp,
	                             unid_tmp,
	                             valorvinc_tmp,
	                             valoraprov_tmp,
	                             saldo_tmp,
	                             serv_tmp,
	                             descrserv_tmp,
	                             itempl_tmp,
	                             contrato_tmp,
	                             produto_tmp,
	                             descrproduto_tmp
                            ) SELECT * FROM #itensvinculo")
            manager.ExecuteSql(sql.ToString)
        Catch ex As Exception
            ' On any failure the partial backup is dropped before rethrowing. Callers then see no
            ' backup table rather than a half-filled one.
            manager.ExecuteSql("IF OBJECT_ID(N'TEMPDB..#itensvinculoBackup',N'U') IS NOT NULL DROP TABLE #itensvinculoBackup")
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Takes the same kind of snapshot for the item links, copying #itenscontsi into
    ''' #itenscontsiBackup. VinculosPorItemAdicionados and VinculosPorItemRemovidos compare against
    ''' it.
    ''' </summary>
    Public Sub CloneTabelaTemporariaVinculosPorItem()
        Dim sql As New Text.StringBuilder
        Dim manager As New SqlClientEntity
        Try
            manager.ExecuteSql("IF OBJECT_ID(N'TEMPDB..#itenscontsiBackup',N'U') IS NOT NULL DROP TABLE #itenscontsiBackup")
            sql.AppendLine("CREATE TABLE #itenscontsiBackup 
                             (
                                 empresa_itsi         smallint NOT NULL, 
                                 contrato_itsi        int NOT NULL, 
                                 item_itsi            smallint NOT NULL, 
                                 obra_itsi            varchar(5) COLLATE SQL_Latin1_General_CP1_CI_AI NOT NULL, 
                                 ins_itsi             varchar(10) COLLATE SQL_Latin1_General_CP1_CI_AI NOT NULL, 
                                 serv_itsi            varchar(10) COLLATE SQL_Latin1_General_CP1_CI_AI NOT NULL, 
                                 itempl_itsi          varchar(50) COLLATE SQL_Latin1_General_CP1_CI_AI NOT NULL, 
                                 produto_itsi         int NOT NULL, 
                                 contratopl_itsi      int NOT NULL, 
                                 porc_itsi            numeric(18,17) NOT NULL, 
                                 total_itsi           numeric(18,6) NULL, 
                                 descrins_itsi        varchar(255)  COLLATE SQL_Latin1_General_CP1_CI_AI NULL , 
                                 descrserv_itsi       varchar(255)  COLLATE SQL_Latin1_General_CP1_CI_AI NULL , 
                                 descrproduto_itsi    varchar(255)  COLLATE SQL_Latin1_General_CP1_CI_AI NULL 
                            )")
            manager.ExecuteSql(sql.ToString)
            sql.Clear()
            ' As with the contract links, the copy is positional, so the column order of
            ' #itenscontsi must match this list.
            sql.AppendLine("INSERT INTO #itenscontsiBackup
                            ( 
                                 empresa_itsi,         
                                 contrato_itsi,        
                                 item_itsi,            
                                 obra_itsi,            
                                 ins_itsi,             
                                 serv_itsi,            
                                 itempl_itsi,         
                                 produto_itsi,         
                                 contratopl_itsi,      
                                 porc_itsi,           
                                 total_itsi,           
                                 descrins_itsi,         
                                 descrserv_itsi,       
                                 descrproduto_itsi
                            ) SELECT * FROM #itenscontsi")
            manager.ExecuteSql(sql.ToString)
        Catch ex As Exception
            ' Removes the incomplete backup on failure, so the other methods do not compare
            ' against partial data.
            manager.ExecuteSql("IF OBJECT_ID(N'TEMPDB..#itenscontsiBackup',N'U') IS NOT NULL DROP TABLE #itenscontsiBackup")
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Returns the ins_tmp codes of rows present in #itensvinculo but absent from the backup. Rows
    ''' are matched on input, service, plan item, product and contract.
    ''' </summary>
    Private Function VinculosPorContratoAdicionados(ByVal mudouTipoVinculo As Boolean) As List(Of String)
        Dim sql As New System.Text.StringBuilder
        Dim rst As UAUADODB.Recordset
        Dim manager As New SqlClientEntity()
        Dim lista As New List(Of String)
        Try
            sql.AppendLine("   SELECT iv.*
                                FROM #itensvinculo iv
                                LEFT JOIN #itensvinculoBackup ivb 
                                    ON ivb.ins_tmp = iv.ins_tmp
                                   AND ivb.serv_tmp = iv.serv_tmp
                                   AND ivb.itempl_tmp = iv.itempl_tmp
                                   AND ivb.produto_tmp = iv.produto_tmp
                                   AND ivb.contrato_tmp = iv.contrato_tmp
                                ")
            ' With mudouTipoVinculo set, no filter is added and every working row is returned. A
            ' working row that matches several backup rows then appears once per match.
            If Not mudouTipoVinculo Then
                sql.AppendLine("WHERE ivb.ins_tmp IS NULL")
            End If

            rst = manager.LoadSqlRecordset(sql.ToString())
            While Not rst.EOF
                ' Appending an empty string turns a database null into an empty string instead of
                ' raising an error.
                lista.Add(rst.Fields("ins_tmp").Value & "")
                rst.MoveNext()
            End While
            Return lista
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Mirror of VinculosPorContratoAdicionados: it returns the ins_tmp codes of backup rows with
    ''' no matching row in #itensvinculo.
    ''' </summary>
    Private Function VinculosPorContratoRemovidos(ByVal mudouTipoVinculo As Boolean) As List(Of String)
        Dim sql As New System.Text.StringBuilder
        Dim manager As New UAU.DAL.SqlClientEntity
        Dim lista As New List(Of String)
        Dim rst As UAUADODB.Recordset
        Try
            sql.AppendLine("   SELECT ivb.*
                                FROM #itensvinculoBackup ivb
                                LEFT JOIN #itensvinculo iv 
                                    ON ivb.ins_tmp = iv.ins_tmp
                                   AND ivb.serv_tmp = iv.serv_tmp
                                   AND ivb.itempl_tmp = iv.itempl_tmp
                                   AND ivb.produto_tmp = iv.produto_tmp
                                   AND ivb.contrato_tmp = iv.contrato_tmp
                                ")
            ' Without the filter, every backup row is returned, so a change of link type treats
            ' all earlier links as removed.
            If Not mudouTipoVinculo Then
                sql.AppendLine("WHERE iv.ins_tmp IS NULL")
            End If

            rst = manager.LoadSqlRecordset(sql.ToString())
            While Not rst.EOF
                lista.Add(rst.Fields("ins_tmp").Value & "")
                rst.MoveNext()
            End While
            Return lista
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Lists the #itenscontsi rows for one company and contract that have no backup row with the
    ''' same company, site, contract, item and input.
    ''' </summary>
    Private Function VinculosPorItemAdicionados(ByVal empresa As Short, ByVal contrato As Integer) As List(Of UAU.Repositorio.ItensContSiInfo)
        Dim sql As New System.Text.StringBuilder
        Dim entity As New UAU.Repositorio.ItensContSi
        Try
            ' Service, plan item, product and plan contract are not part of the join. A row that
            ' changed only in those columns therefore still counts as existing and is not
            ' returned.
            sql.AppendLine(String.Format("   SELECT ticsi.*
                                FROM #itenscontsi ticsi
                                LEFT JOIN #itenscontsiBackup icsi 
                                    ON icsi.empresa_itsi = ticsi.empresa_itsi
                                   AND icsi.obra_itsi = ticsi.obra_itsi
                                   AND icsi.contrato_itsi = ticsi.contrato_itsi
                                   AND icsi.item_itsi = ticsi.item_itsi
                                   AND icsi.ins_itsi = ticsi.ins_itsi
                                WHERE ticsi.empresa_itsi = {0}
                                    AND ticsi.contrato_itsi = {1}
                                    AND icsi.empresa_itsi IS NULL", empresa, contrato))
            entity.LoadFromSqlRepository(sql.ToString)
            Return entity.GetToList(Of UAU.Repositorio.ItensContSiInfo)()
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Lists the backup rows for one company and contract that no longer exist in #itenscontsi,
    ''' using the same five-column match as VinculosPorItemAdicionados.
    ''' </summary>
    Private Function VinculosPorItemRemovidos(ByVal empresa As Short, ByVal contrato As Integer) As List(Of UAU.Repositorio.ItensContSiInfo)
        Dim sql As New System.Text.StringBuilder
        Dim entity As New UAU.Repositorio.ItensContSi
        Try
            sql.AppendLine(String.Format("   SELECT icsi.*
                                FROM #itenscontsiBackup icsi
                                LEFT JOIN #itenscontsi ticsi 
                                   ON icsi.empresa_itsi = ticsi.empresa_itsi
                                  AND icsi.obra_itsi = ticsi.obra_itsi
                                  AND icsi.contrato_itsi = ticsi.contrato_itsi
                                  AND icsi.item_itsi = ticsi.item_itsi
                                  AND icsi.ins_itsi = ticsi.ins_itsi
                                WHERE icsi.empresa_itsi = {0}
                                    AND icsi.contrato_itsi = {1}
                                    AND ticsi.empresa_itsi IS NULL", empresa, contrato))
            entity.LoadFromSqlRepository(sql.ToString)
            Return entity.GetToList(Of UAU.Repositorio.ItensContSiInfo)()
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' True when at least one approval history row exists for the company and contract. Every
    ''' matching row is loaded just to test RowCount.
    ''' </summary>
    Public Function ContratoJaTeveAlgumaAprovacao(ByVal empresa As Short, ByVal contrato As Integer) As Boolean
        Dim historicoAprovacoes As New Repositorio.AprovacaoContratoHist
        Try
            historicoAprovacoes.LoadFromSqlRepository(String.Format("SELECT * FROM AprovacaoContratoHist 
                                                          WHERE Empresa_ApContHist = {0}
                                                            AND CodCont_ApContHist = {1}", empresa, contrato))
            Return historicoAprovacoes.RowCount > 0
        Catch ex As Exception
            Throw
        End Try
    End Function

    'Válida qtd a vincular. Ver pntos 5.4.1.2, 5.4.1.3 e 5.4.1.4 dos asos de uso do contrato
    Public Function ValidarQtdeAVincular(ByVal strInsVinc As String, ByVal strServico As String, ByVal strItem As String, ByVal intContrato As Integer, ByVal intProduto As Integer, ByVal dblValorInformado As Double, ByVal dblValorAtualSIVinc As Double, ByVal dblQtdeAp As Double, ByVal lngNumContrato As Integer, ByVal strObra As String, ByVal FrmtPrecoCont As String, ByVal dblValorSaldo As Double, Optional ByRef dblValorSiPend As Double = 0, Optional ByVal blnVincItenCont As Boolean = False, Optional ByVal lngEmpSel As Integer = 0, Optional ByVal codItemContrato As Integer = 0) As Comp.ResultadoExecucao
        ' Returns a ResultadoExecucao whose Sucesso is set only when no message was produced. When
        ' the amount grows, the computed pending SI balance is also passed back through
        ' dblValorSiPend.
        Dim Msg As String = "" 'Variável que conterá mensagem
        Dim rstSaldoSIPend As UAUADODB.Recordset 'Recordset de SaldoSIPend
        Dim dblTotVincAtual As Double 'Armazenará o  valor vinculado em poder de 
        Dim dblTotOutrosVinc As Double 'Armazena o que foi vinculado para outros contrato
        Dim dblTotVincNovo As Double 'Armazena o que foi vinculado para este contrato
        Dim dblSaldoSiPendAjust As Double 'Onde será amrazenado o valor que ainda resta para ser vinculado para essa SI
        Dim dblValorAcumVinc As Double
        Dim resultado As New UAU.Comp.ResultadoExecucao
        Dim repositorioContratos As New Repositorio.Contratos
        Dim itensContSiTemp As Repositorio.ItensContSi

        Try
            ' #### Ver ponto, 5.4.1.1 da Página 1 dos caso de uso do Vincular SI no contrato ###
            If dblValorInformado <= dblValorAtualSIVinc Then
                ' When the new value does not exceed the amount already linked, only one check
                ' applies: the approved quantity must not be above the typed value. For example,
                ' approved 8 against typed 6 fails.
                If dblQtdeAp > dblValorInformado Then
                    Msg = "Quantidade aprovada para o insumo é maior que a quantidade digitada!"
                    resultado.Mensagem = Msg
                End If
                resultado.Sucesso = String.IsNullOrEmpty(Msg)
                Return resultado
            Else
                ' Both sides are rounded through the contract price format before comparison. For
                ' example, with a current link of 100, a typed 180 and a balance of 50, the
                ' increase of 80 exceeds 50 and the maximum shown is 150. Linking from a contract
                ' item skips this check.
                If Not blnVincItenCont AndAlso Comp.MetodosGerais.Dbl(Format(dblValorInformado - dblValorAtualSIVinc, FrmtPrecoCont)) > Comp.MetodosGerais.Dbl(Format(dblValorSaldo, FrmtPrecoCont)) Then
                    resultado.Mensagem = "Valor digitado ultrapassa o valor a ser vinculado. Valor maxímo : " & Format(dblValorAtualSIVinc + dblValorSaldo, FrmtPrecoCont)
                    Return resultado
                End If

                '#### Calculando os saldos para o insumo de outo contrato ###
                '#### Obs.: O total do insumo da verba só não é considerado no desmembramento  #### 
                dblTotVincAtual = BuscarTotalVinculado(GerContratosCOM.EnTipoSI.Verba, strObra, strServico, strInsVinc, strItem, intContrato, intProduto, 0, False, GerContratosCOM.EnTipoRetornoValorVincCont.SaldoVinculado, False, lngEmpSel, , True)
                dblTotOutrosVinc = BuscarTotalVinculado(GerContratosCOM.EnTipoSI.Verba, strObra, strServico, strInsVinc, strItem, intContrato, intProduto, lngNumContrato, False, GerContratosCOM.EnTipoRetornoValorVincCont.Vinculado, False, lngEmpSel, , True)
                dblTotVincNovo = BuscarTotalVinculado(GerContratosCOM.EnTipoSI.Verba, strObra, strServico, strInsVinc, strItem, intContrato, intProduto, lngNumContrato, False, GerContratosCOM.EnTipoRetornoValorVincCont.Vinculado, False, lngEmpSel, , True, True)

                '#### Fim dos cálculos ####

                '#### Guarda o Sql do saldo do Insumo da SI ####
                Msg = MobileIntegration.Utilitarios.UAUObras.ConsultarInsumosPL(MobileIntegration.AplicacaoMaterial.Utilitarios.ENUM_TABINSUMOPL.EnumCompIns, lngEmpSel, Trim$(strObra), strInsVinc, "", strItem, strServico, intProduto, intContrato, " ISNULL(SUM(ISNULL(SiPend.Qdade_si,0) * ISNULL(SiPend.Preco_si,0)), 0) AS Verba", " AND InsumoMes.TPagto_insM = 1 AND Insumos.G1G2_ins = 2", "", "", False, True, True, True, MobileIntegration.AplicacaoMaterial.Utilitarios.EnumJoinType.INNER, MobileIntegration.AplicacaoMaterial.Utilitarios.Relacionamentos.RetornarJOIN(MobileIntegration.AplicacaoMaterial.Utilitarios.ENUM_TABJOINS.CompIns_Com_SiPend, MobileIntegration.AplicacaoMaterial.Utilitarios.EnumJoinType.INNER, "", "", ""), False, False, False, False, "", "")
                rstSaldoSIPend = repositorioContratos.LoadSqlRecordset(Msg)
                If Not rstSaldoSIPend.EOF Then
                    ' Available balance = Verba − (TotVincAtual + (TotVincNovo − TotOutrosVinc)),
                    ' rounded to the price format. For example, 1000 − (300 + (250 − 200)) = 650.
                    ' If no row comes back, the balance stays 0.
                    dblSaldoSiPendAjust = Comp.MetodosGerais.Dbl(Format(rstSaldoSIPend.Fields("Verba").Value - (dblTotVincAtual + (dblTotVincNovo - dblTotOutrosVinc)), FrmtPrecoCont))
                End If
                ' The ByRef parameter returns this balance to the caller on this path, whether the
                ' check later passes or fails.
                dblValorSiPend = dblSaldoSiPendAjust
                ' From here on, the amount currently linked is the recomputed total rather than
                ' the value the caller passed in.
                dblValorAtualSIVinc = dblTotVincNovo
                If codItemContrato <> 0 Then
                    'zera a variável pois quando for item do contrato, o valor atual vinculado (já obtido em tabela temporária) já deve considerar o total vinculado
                    dblValorAtualSIVinc = 0
                    ' For a contract item, the current amount comes from the matching #itenscontsi
                    ' row's Total_ItSi. It stays 0 when no such row exists.
                    itensContSiTemp = New Repositorio.ItensContSi
                    itensContSiTemp = ConsultarItensContSITemp(lngEmpSel, lngNumContrato, codItemContrato, strInsVinc, strServico, strItem, intContrato, intProduto)
                    If itensContSiTemp.RowCount <> 0 Then
                        dblValorAtualSIVinc = itensContSiTemp.Total_ItSi
                    End If
                End If

                ' dblTotOutrosVinc is added and then subtracted, so the result is just the
                ' increase, rounded. For example, typed 500 with a current 250 gives 250, which
                ' fits a balance of 650.
                dblValorAcumVinc = Comp.MetodosGerais.Dbl(Format(dblTotOutrosVinc + (dblValorInformado - dblValorAtualSIVinc) - dblTotOutrosVinc, FrmtPrecoCont))

                '#### Validação de quantidade ####
                If dblValorAcumVinc > dblSaldoSiPendAjust Then
                    ' The overflow is increase minus balance, and the maximum is the current
                    ' amount plus the balance. For example, an increase of 700 against 650 reports
                    ' an overflow of 50 and a maximum of 900 when the current amount is 250.
                    Msg = "O valor informado é maior que o saldo disponível para essa SI" & vbNewLine & vbNewLine & _
                          "Saldo disponível da SI: " & Format(dblSaldoSiPendAjust, FrmtPrecoCont) & vbNewLine & _
                          "Total extrapolado: " & Format(dblValorAcumVinc - dblSaldoSiPendAjust, FrmtPrecoCont) & vbNewLine & _
                          "Valor máximo suportado: " & Format(dblValorAtualSIVinc + dblSaldoSiPendAjust, FrmtPrecoCont)
                    resultado.Mensagem = Msg
                    Return resultado
                Else
                    ' Success depends on Mensagem still being blank, because Msg now holds SQL
                    ' text rather than a message.
                    resultado.Sucesso = resultado.Mensagem.Trim() = ""
                    Return resultado
                End If
            End If
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Loads the #itenscontsi rows that match all eight key values. Quotes in the text keys are
    ''' doubled, and the caller reads Total_ItSi from the result.
    ''' </summary>
    Private Function ConsultarItensContSITemp(ByVal empresa As Short, ByVal contrato As Integer, ByVal itemCont As Integer, ByVal insumoPL As String, ByVal servPL As String, ByVal itemPl As String, ByVal contratoPl As Integer, ByVal produtoPL As Integer) As UAU.Repositorio.ItensContSi
        Dim sql As String
        Dim entity As New UAU.Repositorio.ItensContSi
        Try
            ' The placeholders map produtoPL to {6} and contratoPl to {7}, which is the reverse of
            ' their order in the parameter list.
            sql = String.Format("SELECT * 
                      FROM #itenscontsi 
                     WHERE Empresa_itsi = {0} 
                       AND Contrato_itsi = {1} 
                       AND Item_itsi = {2}
                       AND Ins_ItSi = '{3}'
                       AND Serv_ItSi = '{4}'
                       AND ItemPl_ItSi = '{5}'
                       AND Produto_ItSi = {6}
                       and ContratoPl_ItSi = {7}", empresa, contrato, itemCont, Replace(insumoPL, "'", "''"), Replace(servPL, "'", "''"), Replace(itemPl, "'", "''"), produtoPL, contratoPl)
            entity.loadDefaultView(sql)
            Return entity
        Catch ex As Exception
            Throw
        End Try
    End Function

End Class
