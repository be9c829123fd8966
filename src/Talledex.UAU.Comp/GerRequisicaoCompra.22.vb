' Checks whether requested changes to material or service items of a purchase requisition may go
' ahead, and builds a user-facing ResultadoExecucao that gives the blocking reason and lists the
' attempted changes. Label helpers turn the change enums into the Portuguese text used in those
' messages. The other routines write to the database through SQL text built with String.Format.
' They link requisitions to a direct-billing record, insert, delete and read direct-billing
' justifications, insert comparative quotation temp rows, and link a freight requisition's order
' to a purchase requisition. Text values are embedded as quoted literals with single quotes
' doubled, and numbers are placed directly.
Imports System.Text
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Repositorio
Imports UAUADODB

Partial Public Class GerRequisicaoCompra

#Region "Privadas"

    ''' <summary>
    ''' Checks run in a fixed order: closed requisition (Estagio_temp = 5), cancelled item,
    ''' confirmed item, then existing approval. The first one that fails sets the reason, and the
    ''' later checks are skipped. If none blocks, the result has Sucesso = True and no messages;
    ''' otherwise Sucesso = False and a multi-line explanation.
    ''' </summary>
    Private Function ValidarAlteracaoItemReqMaterial(listAlt As List(Of EnumAlteracaoitemRequisicao), item As Repositorio.ItensCot_tempInfo, numRequisicao As Integer) As ResultadoExecucao

        Try

            Dim result As New ResultadoExecucao
            Dim dtoAprovacaoRequisicao As New DtoDadosAprovacaoRequisicaoCompra
            Dim empresa As New GerEmpresas
            Dim obra As New GerObras
            Dim msgAlterar As String = ""
            Dim msgImpedimento As String = ""
            Dim insumo As New GerInsumosGeral

            ' Success is the default; only a non-empty msgImpedimento below turns it off.
            result.Sucesso = True

            If item.Estagio_temp = 5 Then
                msgImpedimento = "A requisição de compra está fechada"
            End If

            If msgImpedimento = "" Then
                If item.Excluido_temp = 1 Then
                    msgImpedimento = "O item está cancelado"
                End If
            End If

            If msgImpedimento = "" Then
                If item.Confirmado_temp = 1 Then
                    ' A confirmed item still accepts changes made only to Observacao. For example,
                    ' {Observacao} passes this check, while {Observacao, Preco} has one other
                    ' change and blocks. An empty list never blocks here.
                    If listAlt.Where(Function(x) x <> EnumAlteracaoitemRequisicao.Observacao).Count() <> 0 Then
                        msgImpedimento = "O item está confirmado"
                    End If
                End If
            End If

            If msgImpedimento = "" Then
                ' The approval lookup reaches the database only when the earlier checks found no
                ' reason, so closed, cancelled or confirmed items never get here. Any returned row
                ' counts as an approval.
                Dim dtsAprovacao = dtoAprovacaoRequisicao.ConsultarAprovacaoitemRequisicao(item.Empresa_temp, item.Obra_temp, item.ItemPed_Temp, item.Insumo_temp, item.NumPedido_temp)
                If dtsAprovacao.RowCount <> 0 Then
                    ' Same Observacao exemption as the confirmed check: only changes other than
                    ' Observacao are blocked by an approval.
                    If listAlt.Where(Function(x) x <> EnumAlteracaoitemRequisicao.Observacao).Count() <> 0 Then
                        msgImpedimento = "O item já possui aprovação"
                    End If
                End If
            End If

            If Not String.IsNullOrEmpty(msgImpedimento) Then

                ' Builds one bulleted line per requested change, each ending in vbCrLf, using the
                ' item-level labels. A change with no label gives an empty bullet.
                For Each alt As EnumAlteracaoRequisicao In listAlt
                    msgAlterar += "  * " + RetornaDescAlteracaoItemReq(alt) + vbCrLf
                Next

                result.AddMensagem("Não foi possível realizar alterações para o item da requisição.")

                ' The message block is the header, a blank spacer, the identifying context
                ' (company, site, requisition, type and item, with descriptions looked up), then
                ' the reason, a label and the bullet list. These description lookups run only when
                ' validation fails.
                result.AddMensagem(" ")
                result.AddMensagem("Empresa: " & CStr(item.Empresa_temp) & " - " & empresa.ConsultarDescricaoEmpresa(item.Empresa_temp))
                result.AddMensagem("Obra: " & item.Obra_temp & " - " & obra.ConsultarDescricaoObra(item.Empresa_temp, item.Obra_temp))
                result.AddMensagem("Requisição: " & numRequisicao)
                result.AddMensagem("Tipo: " & RetornaDescTipoRequisicao(item.Empresa_temp, item.Obra_temp, numRequisicao))
                result.AddMensagem("Item: " & item.Insumo_temp & " - " & insumo.ConsultarInsumosGeralPorChave(item.Insumo_temp).Descr_ins)
                result.AddMensagem("Motivo: " & msgImpedimento)
                ' The plural label is used when more than one change was requested; a single
                ' change or an empty list gets the singular.
                result.AddMensagem(If(listAlt.Count > 1, "Alterações: ", "Alteração: "))
                result.AddMensagem(msgAlterar)
                result.Sucesso = False
            End If

            Return result

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Service version of the material validation, with the same check order, Observacao exemption
    ''' and message layout. It reads the ServTemp fields, looks up approval by service code and
    ''' describes the item through the composition lookup.
    ''' </summary>
    Private Function ValidarAlteracaoItemReqServico(listAlt As List(Of EnumAlteracaoitemRequisicao), item As Repositorio.ItensCotServ_tempInfo, numRequisicao As Integer) As ResultadoExecucao

        Try

            Dim result As New ResultadoExecucao
            Dim dtoAprovacaoRequisicao As New DtoDadosAprovacaoRequisicaoCompra
            Dim empresa As New GerEmpresas
            Dim obra As New GerObras
            Dim msgAlterar As String = ""
            Dim msgImpedimento As String = ""
            Dim servico As New GerComposicoes

            result.Sucesso = True

            If item.Estagio_ServTemp = 5 Then
                msgImpedimento = "A requisição de compra está fechada"
            End If

            If msgImpedimento = "" Then
                If item.Excluido_Servtemp = 1 Then
                    msgImpedimento = "O item está cancelado"
                End If
            End If

            If msgImpedimento = "" Then
                If item.Confirmado_ServTemp = 1 Then
                    If listAlt.Where(Function(x) x <> EnumAlteracaoitemRequisicao.Observacao).Count() <> 0 Then
                        msgImpedimento = "O item está confirmado"
                    End If
                End If
            End If

            If msgImpedimento = "" Then
                ' Unlike the material lookup, no item number or input code is passed, so approval
                ' is searched by company, site, service and order only.
                Dim dtsAprovacao = dtoAprovacaoRequisicao.ConsultarAprovacaoitemServicoRequisicao(item.Empresa_ServTemp, item.Obra_ServTemp, item.Serv_ServTemp, item.NumPedido_ServTemp)
                If dtsAprovacao.RowCount <> 0 Then
                    If listAlt.Where(Function(x) x <> EnumAlteracaoitemRequisicao.Observacao).Count() <> 0 Then
                        msgImpedimento = "O item já possui aprovação"
                    End If
                End If
            End If

            If Not String.IsNullOrEmpty(msgImpedimento) Then

                For Each alt As EnumAlteracaoitemRequisicao In listAlt
                    msgAlterar += "  * " + RetornaDescAlteracaoItemReq(alt) + vbCrLf
                Next

                result.AddMensagem("Não foi possível realizar alterações para o item da requisição.")

                result.AddMensagem(" ")
                result.AddMensagem("Empresa: " & CStr(item.Empresa_ServTemp) & " - " & empresa.ConsultarDescricaoEmpresa(item.Empresa_ServTemp))
                result.AddMensagem("Obra: " & item.Obra_ServTemp & " - " & obra.ConsultarDescricaoObra(item.Empresa_ServTemp, item.Obra_ServTemp))
                result.AddMensagem("Requisição: " & numRequisicao)
                result.AddMensagem("Tipo: " & RetornaDescTipoRequisicao(item.Empresa_ServTemp, item.Obra_ServTemp, numRequisicao))
                result.AddMensagem("Item: " & item.Serv_ServTemp & " - " & servico.ConsultarComposicoesPorChave(item.Serv_ServTemp).Descr_comp)
                result.AddMensagem("Motivo: " & msgImpedimento)
                result.AddMensagem(If(listAlt.Count > 1, "Alterações: ", "Alteração: "))
                result.AddMensagem(msgAlterar)
                result.Sucesso = False
            End If

            Return result

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Maps a requisition-level change to its display label; a value with no Case returns an empty
    ''' string.
    ''' </summary>
    Private Function RetornaDescAlteracaoReq(alteracao As EnumAlteracaoRequisicao) As String

        Dim descAlteracao As String = ""

        Try

            Select Case alteracao

                Case EnumAlteracaoRequisicao.DtVencimento
                    descAlteracao = "Data de vencimento"

                Case EnumAlteracaoRequisicao.DiasPgtoAposEmissaoNF
                    descAlteracao = "Dias pagamento"

                Case EnumAlteracaoRequisicao.DtPrevisaoEnt
                    descAlteracao = "Previsão de entrega"

                Case EnumAlteracaoRequisicao.ControlaEst
                    descAlteracao = "Controle de estoque"

                Case EnumAlteracaoRequisicao.AcompEnt
                    descAlteracao = "Acompanhar entrega"

                Case EnumAlteracaoRequisicao.Observacao
                    descAlteracao = "Observação"

                Case EnumAlteracaoRequisicao.Justificativa
                    descAlteracao = "Justificativa de fat. direto"

                Case EnumAlteracaoRequisicao.Fornecedor
                    descAlteracao = "Fornecedor"

            End Select

            Return descAlteracao

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Item-level label map used by the bullet lists of both validations; unmapped values return an
    ''' empty string.
    ''' </summary>
    Private Function RetornaDescAlteracaoItemReq(alteracao As EnumAlteracaoitemRequisicao) As String

        Dim descAlteracao As String = ""

        Try

            Select Case alteracao

                Case EnumAlteracaoitemRequisicao.Quantidade
                    descAlteracao = "Quantidade"

                Case EnumAlteracaoitemRequisicao.Preco
                    descAlteracao = "Preço"

                Case EnumAlteracaoitemRequisicao.Unidade
                    descAlteracao = "Unidade"

                Case EnumAlteracaoitemRequisicao.TipoFrete
                    descAlteracao = "Tipo do frete"

                Case EnumAlteracaoitemRequisicao.Observacao
                    descAlteracao = "Observação"

                Case EnumAlteracaoitemRequisicao.IPI
                    descAlteracao = "Valor do IPI"

                Case EnumAlteracaoitemRequisicao.ICMS
                    descAlteracao = "Valor do ICMS"

                Case EnumAlteracaoitemRequisicao.DifAliqICMS
                    descAlteracao = "Valor dif. alíq. ICMS"

                Case EnumAlteracaoitemRequisicao.VinculoPL
                    descAlteracao = "Vínculo Pl"

            End Select

            Return descAlteracao

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Links the given purchase requisitions to a single direct-billing record for the contract. It
    ''' reuses the record already linked to any of these requisitions in the same company and site
    ''' with the same contract; otherwise it inserts a new one. Then it points every listed
    ''' requisition at that record, so requisitions linked to another record are relinked.
    ''' </summary>
    Public Sub InserirVinculoRequisicoesFaturamento(empresa As Short, obra As String, contrato As Integer, numRequisicoesCompra As String)

        Dim ReqFatDireto As New RequisicoesFaturamentoDireto
        Dim reqFatDiretoInfo As New RequisicoesFaturamentoDiretoInfo
        Dim sql As New Text.StringBuilder

        Try
            Dim numReqFat As Integer
            ' numRequisicoesCompra is a comma-separated list such as "12, 7"; it is normalized
            ' before going into both IN clauses.
            Dim listaRequisicoes As String = MontarListaNumeros(numRequisicoesCompra)

            ' The contract filter sits in the join, so a requisition linked to a record of another
            ' contract does not match. When several rows match, only the current row's Num_rfd is
            ' read.
            ReqFatDireto.loadDefaultView(String.Format("SELECT Num_rfd FROM RequisicoesFaturamentoDireto
                                             INNER JOIN RequisicaoCompra
                                                ON ReqFatDireto_ReqComp = Num_rfd
                                                   AND Empresa_ReqComp = Empresa_rfd
                                                   AND Contrato_rfd = {3}
                                              WHERE Empresa_ReqComp = {0}
                                                AND Obra_ReqComp = '{1}'
                                                AND Num_ReqComp IN({2})", empresa, Replace(obra, "'", "''"), listaRequisicoes, contrato))

            If ReqFatDireto.RowCount > 0 Then
                numReqFat = CInt(ReqFatDireto.DefaultView.Fields("Num_rfd").Value)
            Else
                reqFatDiretoInfo.Empresa_rfd = empresa
                reqFatDiretoInfo.Contrato_rfd = contrato
                ReqFatDireto.Insert(reqFatDiretoInfo)
                ' The new record's number is read back from the info object after Insert and used
                ' in the update below.
                numReqFat = reqFatDiretoInfo.Num_rfd
            End If

            ' The lookup and this update use the same normalized list, so the relinked set is
            ' exactly the set that was searched.
            sql.Append(String.Format("UPDATE RequisicaoCompra
                            SET ReqFatDireto_ReqComp = {0}
                          WHERE Empresa_ReqComp = {1}
                            AND Obra_ReqComp = '{2}'
	                        AND Num_ReqComp IN ({3})", numReqFat, empresa, Replace(obra, "'", "''"), listaRequisicoes))

            ReqFatDireto.ExecuteSql(sql.ToString)

        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Parses each comma-separated piece as an integer in invariant culture and writes it back, so
    ''' only digits, an optional minus sign and commas reach the SQL. Example: " 12,7 " becomes
    ''' "12,7". An empty string, a trailing comma as in "12," or a non-numeric piece as in "12,a"
    ''' throws FormatException, and a value out of Integer range throws OverflowException.
    ''' </summary>
    Private Shared Function MontarListaNumeros(numeros As String) As String
        Return String.Join(",", numeros.Split(","c).Select(Function(n) Integer.Parse(n.Trim(), Globalization.NumberStyles.Integer, Globalization.CultureInfo.InvariantCulture).ToString(Globalization.CultureInfo.InvariantCulture)))
    End Function

    ''' <summary>
    ''' Inserts one justification row for a direct-billing requisition, with the server's GETDATE()
    ''' as registration date. The observation text goes through MetodosGerais.ValidaDescricao, site
    ''' and user have single quotes doubled, and the numeric arguments go in unquoted.
    ''' </summary>
    Private Sub InserirJustificativaReqFatDireto(empresa As Short, obra As String, numJustifPadrao As Integer, tipoJustificativa As Byte,
                                                 obsJustificativa As String, numPedido As Integer, numRequisicao As Integer, usuario As String)
        Dim sql As New Text.StringBuilder
        Dim dbTabela As New SqlClientEntity

        Try
            sql.Append(String.Format(" INSERT INTO JustificativaReqCompFatDireto
                                (Empresa_jrfd,
                                 Obra_jrfd,
                                 NumPed_jrfd,
                                 NumReq_jrfd,
                                 TipoJus_jrfd,
                                 NumJusPadrao_jrfd,
                                 Justificativa_jrfd,
                                 DataCad_jrfd,
                                 UrsCad_jrfd)
                          VALUES({0},
                                 '{1}',
                                 {2},
                                 {3},
                                 {4},
                                 {5},
                                 '{6}',
                                 GETDATE(),
                                 '{7}')", empresa, Replace(obra, "'", "''"), numPedido, numRequisicao, tipoJustificativa, numJustifPadrao,
                                        MetodosGerais.ValidaDescricao(obsJustificativa), Replace(usuario, "'", "''")))
            dbTabela.ExecuteSql(sql.ToString)

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Deletes every justification row for the requisition in that company and site, whatever its
    ''' order number or justification type.
    ''' </summary>
    Private Sub ExcluirJustificativaReqFatDireto(empresa As Short, obra As String, numRequisicao As Integer)
        Dim sql As New Text.StringBuilder
        Dim dbTabela As New SqlClientEntity

        Try
            sql.Append(String.Format(" DELETE JustificativaReqCompFatDireto
                           WHERE Empresa_jrfd = {0}
                             AND Obra_jrfd = '{1}'
                             AND NumReq_jrfd = {2}", empresa, Replace(obra, "'", "''"), numRequisicao))
            dbTabela.ExecuteSql(sql.ToString)

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Returns the entity loaded with all justification rows of the requisition. A new object is
    ''' returned even when nothing matches, so callers must check its row count.
    ''' </summary>
    Private Function ConsultarJustificativaReqCompFatDireto(empresa As Short, obra As String, numRequisicao As Integer) As JustificativaReqCompFatDireto
        Dim sql As New Text.StringBuilder
        Dim dados As New JustificativaReqCompFatDireto

        Try
            sql.Append(String.Format(" SELECT * 
                            FROM JustificativaReqCompFatDireto
                           WHERE Empresa_jrfd = {0}
                             AND Obra_jrfd = '{1}'
                             AND NumReq_jrfd = {2}", empresa, Replace(obra, "'", "''"), numRequisicao))
            dados.loadDefaultView(sql.ToString)

            Return dados

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Inserts one comparative quotation temp row; any of the four supplier codes that equals 0 is
    ''' stored as NULL instead of zero.
    ''' </summary>
    Private Sub InserirItensCotComparativosTemp(infoItensCotComp As ItensCotComparativos_tempInfo)

        Dim tabelaItensCotComp As New ItensCotComparativos_temp

        Try

            ' Each supplier code is checked on its own, so one code can be nulled while the others
            ' keep their values.
            If infoItensCotComp.CodFornFat_CompTemp = 0 Then
                infoItensCotComp.SetColumnNull("CodFornFat_CompTemp")
            End If

            If infoItensCotComp.CodFornMeta_CompTemp = 0 Then
                infoItensCotComp.SetColumnNull("CodFornMeta_CompTemp")
            End If

            If infoItensCotComp.CodFornMinGeral_CompTemp = 0 Then
                infoItensCotComp.SetColumnNull("CodFornMinGeral_CompTemp")
            End If

            If infoItensCotComp.CodFornMin_CompTemp = 0 Then
                infoItensCotComp.SetColumnNull("CodFornMin_CompTemp")
            End If

            tabelaItensCotComp.Insert(infoItensCotComp)

        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Copies the order number of freight requisition numReqFrete (placeholder {0}) into
    ''' NumPedFrete_ReqComp of purchase requisition numReqCompra, both in the same company and site.
    ''' If the freight requisition does not exist, the scalar subquery yields NULL and the link is
    ''' cleared.
    ''' </summary>
    Public Sub AtualizarVinculoRequisicaoFreteComReqCompra(empresa As Short, obra As String, numReqCompra As Integer, numReqFrete As Integer)
        Dim sql As New Text.StringBuilder
        Dim dbTabela As New SqlClientEntity

        Try
            sql.Append(String.Format("UPDATE RequisicaoCompra
                            SET NumPedFrete_ReqComp = (SELECT NumPed_ReqComp
                                                    FROM RequisicaoCompra ReqF
                                                  WHERE ReqF.Empresa_ReqComp = RequisicaoCompra.Empresa_ReqComp
												    AND ReqF.Obra_ReqComp = RequisicaoCompra.Obra_ReqComp
													AND ReqF.Num_ReqComp = {0})
                          WHERE Empresa_ReqComp = {1}
                            AND Obra_ReqComp = '{2}'
	                        AND Num_ReqComp = {3} ", numReqFrete, empresa, Replace(obra, "'", "''"), numReqCompra))
            dbTabela.ExecuteSql(sql.ToString)

        Catch ex As Exception
            Throw
        End Try
    End Sub

#End Region


End Class
