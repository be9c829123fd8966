' Handles interest-on-works recognition records whose financial control was already processed.
' VerificarSeDRCJaFoiProcessado looks up the recognition by its number and, if found, copies the
' client of the origin sale into the DTO. The update routines then use that DTO to load the
' counterpart entry/exit record, whose operation is the opposite of the DTO's, and rewrite it. The
' client code therefore comes from the sale only when the check runs before
' AtualizarControleFinanceiro or AtualizarEntSaiEmpAplic. When AtualizarControleFinanceiro cannot
' move the record to the sale's works, it attaches a task comment explaining why.
Imports System.Text
Imports Talledex.UAU.Comp
Imports Talledex.UAU.Comp.GerLancFinanceiro
Imports Talledex.UAU.Comp.GerProposta
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.Vendas.DTOs
Imports UAUADODB

Namespace Gerenciadores
Partial Public Class GerGestaoDebitoFinanciamento

#Region "Privados"

    ''' <summary>
    '''     Verificar se existe reconhecimento financeiro de juros de obra para DRC
    ''' </summary>
    ''' <param name="paramsDto"></param>
    ''' <returns></returns>
    Private Function VerificarSeDRCJaFoiProcessado(paramsDto As DTOReconhecimentoFinanceiro) As Boolean

        ' Returns True as soon as any recognized control row exists for the recognition number,
        ' even when no sale is found for it.
        Try
            Using repRecFin As New Repositorio.ReconhecimentoControleFinanceiro
                ' Both filters are combined with AND, so only rows of this recognition already
                ' flagged as financially recognized count.
                repRecFin.Where.NumRJO_rcf.Value = paramsDto.NumeroReconhecimentoJurosObra
                repRecFin.Where.ControleFinanceiroReconhecido_rcf.Value = 1
                repRecFin.Query.Load("AND")
                If repRecFin.DefaultView.RecordCount > 0 Then
                    Dim repVol As New Repositorio.Volta
                    Dim strQuery As New StringBuilder
                    With strQuery
                        ' The UNION finds the origin sale whether it is still in Vendas or already
                        ' moved to VendasRecebidas. The key columns come from the first
                        ' recognition row.
                        .AppendLine("SELECT Empresa_ven ,Obra_Ven ,Num_Ven ,ContratoCEF_ven ,Cliente_Ven FROM Vendas ")
                        .AppendLine(String.Format(" WHERE Empresa_ven = {0} ", repRecFin.DefaultView.Fields("EmpVendaOrigem_rcf").Value))
                        ' Single quotes in the works code are doubled so the value stays inside
                        ' the SQL literal.
                        .AppendLine(String.Format(" AND Obra_Ven = '{0}'", Convert.ToString(repRecFin.DefaultView.Fields("ObraVendaOrigem_rcf").Value).Replace("'", "''")))
                        .AppendLine(String.Format(" AND Num_Ven = {0}", repRecFin.DefaultView.Fields("NumVendaOrigem_rcf").Value))
                        .AppendLine("UNION ")
                        .AppendLine(" SELECT Empresa_vrec ,Obra_Vrec ,Num_Vrec ,ContratoCEF_vrec ,Cliente_VRec FROM VendasRecebidas ")
                        .AppendLine(String.Format(" WHERE Empresa_vrec = {0} ", repRecFin.DefaultView.Fields("EmpVendaOrigem_rcf").Value))
                        .AppendLine(String.Format(" AND Obra_Vrec = '{0}'", Convert.ToString(repRecFin.DefaultView.Fields("ObraVendaOrigem_rcf").Value).Replace("'", "''")))
                        .AppendLine(String.Format(" AND Num_Vrec = {0}", repRecFin.DefaultView.Fields("NumVendaOrigem_rcf").Value))
                    End With
                    repVol.LoadFromSqlRepository(strQuery.ToString)
                    ' In a UNION the result columns take the first SELECT's names, so Cliente_Ven
                    ' also holds Cliente_VRec when the match comes from VendasRecebidas. If no
                    ' sale matches, CodigoCliente keeps whatever value the DTO already had.
                    If Not repVol.DefaultView.EOF Then paramsDto.CodigoCliente = CInt(repVol.DefaultView.Fields("Cliente_Ven").Value)
                    Return True
                End If
            End Using
            ' Reached only when no recognized row exists for the recognition number.
            Return False
        Catch ex As Exception
            ' Rethrows the original exception with its stack unchanged, so the caller sees the
            ' failure as if there were no Try.
            Throw
        End Try
    End Function

    ''' <summary>
    '''     Corrigir DRCs que foram atualizadas no reconhecimento, venda recebida, porém o controle financeiro já foi processado anteriormente
    ''' </summary>
    ''' <param name="paramsDto"></param>
    ''' <remarks>
    ''' ClickUp JAN-394 - Controle financeiro está alterando a informação no e-mail e não alterando no Grid
    ''' </remarks>
    Private Sub AtualizarReconhecimentoFinanceiroComDRCJaReconhecidoEVendido(paramsDto As DTOReconhecimentoFinanceiro)

        ' Acts only when the recognition has both financial control recognized and the sale
        ' installment generated. In that case it copies the generated-sale and origin-sale keys
        ' onto the counterpart control record.
        Try
            Using repRecFin As New Repositorio.ReconhecimentoControleFinanceiro
                repRecFin.Where.NumRJO_rcf.Value = paramsDto.NumeroReconhecimentoJurosObra
                repRecFin.Where.ControleFinanceiroReconhecido_rcf.Value = 1
                repRecFin.Where.VendaParcelaGerada_rcf.Value = 1
                repRecFin.Query.Load("AND")
                If repRecFin.DefaultView.RecordCount > 0 Then
                    Dim recFin As New ReconhecimentoControleFinanceiroInfo
                    Using _recFin As New Repositorio.ReconhecimentoControleFinanceiro
                        ' The key uses the opposite operation of the DTO. For example, an Entrada
                        ' DTO loads the Saida record with the same bank, account, company and
                        ' number.
                        _recFin.LoadByPrimaryKey(CShort(paramsDto.Banco), paramsDto.Conta, CShort(paramsDto.Empresa), IIf(paramsDto.Operacao = Enumeradores.EnumeradoresVenda.EntradaSaida.Entrada, Enumeradores.EnumeradoresVenda.EntradaSaida.Saida, Enumeradores.EnumeradoresVenda.EntradaSaida.Entrada), CInt(paramsDto.NumeroEntradaSaida))
                        If _recFin.RowCount > 0 Then
                            ' The loaded record replaces the empty instance, so every field not
                            ' overwritten below keeps its stored value.
                            recFin = _recFin.GetInfoData
                            ' Values come from the first row returned by the recognition query. If
                            ' several rows match, the others are ignored.
                            recFin.EmpVendaGerada_rcf = repRecFin.DefaultView.Fields("EmpVendaGerada_rcf").Value
                            recFin.ObraVendaGerada_rcf = repRecFin.DefaultView.Fields("ObraVendaGerada_rcf").Value
                            recFin.NumVendaGerada_rcf = repRecFin.DefaultView.Fields("NumVendaGerada_rcf").Value
                            recFin.TipoParcVendaGerada_rcf = repRecFin.DefaultView.Fields("TipoParcVendaGerada_rcf").Value
                            recFin.NumParcVendaGerada_rcf = repRecFin.DefaultView.Fields("NumParcVendaGerada_rcf").Value
                            recFin.NumParcGerVendaGerada = repRecFin.DefaultView.Fields("NumParcGerVendaGerada").Value
                            recFin.EmpVendaOrigem_rcf = repRecFin.DefaultView.Fields("EmpVendaOrigem_rcf").Value
                            recFin.ObraVendaOrigem_rcf = repRecFin.DefaultView.Fields("ObraVendaOrigem_rcf").Value
                            recFin.NumVendaOrigem_rcf = repRecFin.DefaultView.Fields("NumVendaOrigem_rcf").Value
                            recFin.NumRJO_rcf = repRecFin.DefaultView.Fields("NumRJO_rcf").Value
                            ' Both flags are forced to True to match the filter that selected the
                            ' source row.
                            recFin.ControleFinanceiroReconhecido_rcf = True
                            recFin.VendaParcelaGerada_rcf = True
                            _recFin.Alter(recFin)
                        End If
                    End Using
                End If
            End Using
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    '''     Atualizar controle financeiro
    ''' </summary>
    ''' <param name="paramsDto"></param>
    ''' <remarks>
    ''' Jira ERPGP-231 - Controle financeiro não está sendo identificado pois, já foi processado. 
    ''' </remarks>
    Private Sub AtualizarControleFinanceiro(paramsDto As DTOReconhecimentoFinanceiro)

        ' geranx is shared by the three branches that record why the works code was not changed.
        Dim eCtrFin As New EntSaiEmpAplicInfo
        Dim geranx As New GerAnexo
        Try
            Using eCtrFinR As New EntSaiEmpAplic
                ' Same inverted-operation key as in the recognition update, so this method
                ' rewrites the counterpart of the DTO's movement.
                eCtrFinR.LoadByPrimaryKey(CShort(paramsDto.Banco), paramsDto.Conta, CShort(paramsDto.Empresa), IIf(paramsDto.Operacao = Enumeradores.EnumeradoresVenda.EntradaSaida.Entrada, Enumeradores.EnumeradoresVenda.EntradaSaida.Saida, Enumeradores.EnumeradoresVenda.EntradaSaida.Entrada), CInt(paramsDto.NumeroEntradaSaida))
                If eCtrFinR.RowCount > 0 Then
                    eCtrFin = eCtrFinR.GetInfoData
                    With eCtrFin
                        ' Client and works updates run only when the DTO carries a client code. A
                        ' code of zero skips the client assignment, but the works checks below
                        ' still run.
                        If Not String.IsNullOrEmpty(paramsDto.CodigoCliente) Then
                            If paramsDto.CodigoCliente <> 0 Then
                                .ClienteVenda_es = paramsDto.CodigoCliente
                            End If

                            Dim repVolta As New Repositorio.Volta
                            Dim strQuery As New StringBuilder
                            With strQuery
                                .AppendLine("SELECT cod_obr ")
                                .AppendLine("FROM Obras ")
                                .AppendLine(String.Format("WHERE Empresa_obr = {0} ", paramsDto.Empresa))
                                .AppendLine(String.Format("AND cod_obr = '{0}' ", Convert.ToString(paramsDto.CodigoDaObra).Replace("'", "''")))
                                ' The same date is formatted twice as month/day/year and must fall
                                ' between the works' start and end dates. So exactly one row means
                                ' the works exists and is in force on that date.
                                .AppendLine(String.Format("AND ('{0}' >= dtini_obr AND '{1}' <= dtfim_obr)", DateTime.Parse(paramsDto.Data).ToString("MM/dd/yyyy"), DateTime.Parse(paramsDto.Data).ToString("MM/dd/yyyy")))
                            End With
                            repVolta.LoadFromSqlRepository(strQuery.ToString)

                            ' Zero rows, because the works is unknown or the date is outside its
                            ' period, lead to the out-of-validity comment in the Else branch.
                            If repVolta.RowCount = 1 Then
                                strQuery.Clear()
                                Dim repVoltaPlan As New Repositorio.Volta
                                With strQuery
                                    .AppendLine("SELECT Obra_vo ")
                                    .AppendLine("FROM Volta ")
                                    .AppendLine(String.Format("WHERE Empresa_vo = {0} ", paramsDto.Empresa))
                                    .AppendLine(String.Format("AND Obra_vo = '{0}' ", Convert.ToString(paramsDto.CodigoDaObra).Replace("'", "''")))
                                    ' Matches the first day of the DTO date's month. For example,
                                    ' month 3 of year Y yields '3/01/Y '.
                                    .AppendLine(String.Format("AND Mes_vo = '{0}/01/{1} ' ", Month(paramsDto.Data), Year(paramsDto.Data)))
                                End With
                                repVoltaPlan.LoadFromSqlRepository(strQuery.ToString)
                                ' The works code is changed only when no Volta row exists for that
                                ' company, works and month. Otherwise a comment is written
                                ' instead.
                                If repVoltaPlan.RowCount = 0 Then
                                    Dim resultado As New ResultadoExecucao
                                    Dim gEF As New GerFechamFiscal
                                    ' Checks the cash/accounting closing for the DTO date on the
                                    ' control's bank and account. Only a successful result lets
                                    ' Obra_es take the sale's works code.
                                    resultado = gEF.FechouCaixaContabil(paramsDto.Data, Enumeradores.Origem.EntradasSaidas, paramsDto.Empresa, paramsDto.Data, 0, paramsDto.Banco, paramsDto.Conta, True)
                                    If resultado.Sucesso Then
                                        .Obra_es = paramsDto.CodigoDaObra
                                    Else
                                        Dim strTextoComentario As String = "Controle financeiro de juros de obra reconhecido, contudo, obra não atualizada para a obra da venda principal pois, a conta corrente corrente do controle está fechada para sua data."
                                        ' The selection key starts with the entry or exit prefix
                                        ' opposite to the DTO operation, then bank, account,
                                        ' number and the inverted operation. This ties the comment
                                        ' to the counterpart record being altered.
                                        Dim strTextoSelecao As String = IIf(paramsDto.Operacao = Enumeradores.EnumeradoresVenda.EntradaSaida.Saida, "ContFinanceiroEntrada ", "ContFinanceiroSaida ") & paramsDto.Banco & "-" & paramsDto.Conta & "-" & paramsDto.NumeroEntradaSaida & "-" & IIf(paramsDto.Operacao = Enumeradores.EnumeradoresVenda.EntradaSaida.Saida, Enumeradores.EnumeradoresVenda.EntradaSaida.Entrada, Enumeradores.EnumeradoresVenda.EntradaSaida.Saida)
                                        ' Inserts a task-type comment stamped with the current
                                        ' time and the DTO user, then links it to the selection
                                        ' key.
                                        geranx.InserirComentario(GerAnexo.TipoComentario.Tarefa, strTextoSelecao, strTextoComentario, Now, paramsDto.Usuario, CInt(paramsDto.Empresa), Nothing, CType(1, GerAnexo.TipoSelecaoComentario), Nothing)
                                        geranx.AtualizarVinculos(GerAnexo.TipoAnexo.Comentario, strTextoSelecao, paramsDto.Empresa, True)
                                    End If
                                Else
                                    ' Same comment and link pattern as the closed-account case,
                                    ' with a message about the existing planning Volta for the
                                    ' month.
                                    Dim strTextoComentario As String = "Controle financeiro de juros de obra reconhecido, contudo, obra não atualizada para a obra da venda principal pois, existe volta de planejamento de insumo para o mês da venda principal."
                                    Dim strTextoSelecao As String = IIf(paramsDto.Operacao = Enumeradores.EnumeradoresVenda.EntradaSaida.Saida, "ContFinanceiroEntrada ", "ContFinanceiroSaida ") & paramsDto.Banco & "-" & paramsDto.Conta & "-" & paramsDto.NumeroEntradaSaida & "-" & IIf(paramsDto.Operacao = Enumeradores.EnumeradoresVenda.EntradaSaida.Saida, Enumeradores.EnumeradoresVenda.EntradaSaida.Entrada, Enumeradores.EnumeradoresVenda.EntradaSaida.Saida)
                                    geranx.InserirComentario(GerAnexo.TipoComentario.Tarefa, strTextoSelecao, strTextoComentario, Now, paramsDto.Usuario, CInt(paramsDto.Empresa), Nothing, CType(1, GerAnexo.TipoSelecaoComentario), Nothing)
                                    geranx.AtualizarVinculos(GerAnexo.TipoAnexo.Comentario, strTextoSelecao, paramsDto.Empresa, True)
                                End If
                            Else
                                ' Covers the case where the works query returned no single row. It
                                ' uses the same selection key as the other branches.
                                Dim strTextoComentario As String = "Controle financeiro de juros de obra reconhecido, contudo, obra não atualizada para a obra da venda principal pois, o mês da venda está fora do período de vigência da obra."
                                Dim strTextoSelecao As String = IIf(paramsDto.Operacao = Enumeradores.EnumeradoresVenda.EntradaSaida.Saida, "ContFinanceiroEntrada ", "ContFinanceiroSaida ") & paramsDto.Banco & "-" & paramsDto.Conta & "-" & paramsDto.NumeroEntradaSaida & "-" & IIf(paramsDto.Operacao = Enumeradores.EnumeradoresVenda.EntradaSaida.Saida, Enumeradores.EnumeradoresVenda.EntradaSaida.Entrada, Enumeradores.EnumeradoresVenda.EntradaSaida.Saida)
                                geranx.InserirComentario(GerAnexo.TipoComentario.Tarefa, strTextoSelecao, strTextoComentario, Now, paramsDto.Usuario, CInt(paramsDto.Empresa), Nothing, CType(1, GerAnexo.TipoSelecaoComentario), Nothing)
                                geranx.AtualizarVinculos(GerAnexo.TipoAnexo.Comentario, strTextoSelecao, paramsDto.Empresa, True)
                            End If
                        End If
                    End With
                    ' Runs for every loaded record, so a client change is saved even when the
                    ' works code was left unchanged and a comment was written instead.
                    eCtrFinR.Alter(eCtrFin)
                End If
            End Using
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    '''     Atualizar Controle Financeiro
    ''' </summary>
    ''' <param name="paramsDTO"></param>
    Private Sub AtualizarEntSaiEmpAplic(paramsDTO As DTOReconhecimentoFinanceiro)

        ' A simpler variant with no works checks and no comments. It stores the DTO client on the
        ' counterpart record.
        Dim eCtrFinR As New EntSaiEmpAplic
        Dim eCtrFin As New EntSaiEmpAplicInfo
        Try
            ' Uses the same inverted-operation key as AtualizarControleFinanceiro.
            eCtrFinR.LoadByPrimaryKey(CShort(paramsDTO.Banco), paramsDTO.Conta, CShort(paramsDTO.Empresa), IIf(paramsDTO.Operacao = Enumeradores.EnumeradoresVenda.EntradaSaida.Entrada, Enumeradores.EnumeradoresVenda.EntradaSaida.Saida, Enumeradores.EnumeradoresVenda.EntradaSaida.Entrada), CInt(paramsDTO.NumeroEntradaSaida))
            If eCtrFinR.RowCount > 0 Then
                eCtrFin = eCtrFinR.GetInfoData
                ' Assigned without checking for zero, unlike AtualizarControleFinanceiro. A zero
                ' client code is therefore written as it is.
                eCtrFin.ClienteVenda_es = paramsDTO.CodigoCliente
                eCtrFinR.Alter(eCtrFin)
            End If
        Catch ex As Exception
            ' Rethrows unchanged, so load or save errors reach the caller.
            Throw
        End Try
    End Sub

#End Region

End Class
End Namespace
