' Holds contract helpers: a balance query for one contract item, a builder of SQL text that links
' a service or material to pending orders and simulated quotes, and the reprove and disapprove
' workflows. ReprovarContrato loads the contract with its real total, checks permission, situation
' and justification, and then runs its writes between begin and commit on the thread's transaction
' manager. Those writes are: read the notified users, delete the previous approval, set status 3
' and attach a comment. The e-mail goes out only after the commit. DesaprovarContrato picks status
' 0 or 2 from execution-tracking rows and rewrites status and comment only when the status
' actually changes.
Imports System.Text
Imports Talledex.UAU.Comp
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.Comp.Constantes
Imports Talledex.UAU.Helpers.Sistema
Imports Talledex.UAU.Dal.Interfaces
Imports System.Runtime.InteropServices
Imports Talledex.UAU.Reports.Services

Partial Public Class GerContratosCOM
    Implements IDisposable

    ''' <summary>
    ''' Flat detail record for one contract item. Quantities, prices, approved, paid, balance and
    ''' subtotal values are kept as String rather than numbers. Vinculos is Nothing until a caller
    ''' assigns a list.
    ''' </summary>
    Public Class ItensContratoDetail
        Public Empresa As Int16
        Public Obra As String
        Public Contrato As Integer
        Public Item As Integer
        Public Codigo As String
        Public Descricao As String
        Public Unid As String
        Public Plano As Integer
        Public Qtde As String
        Public Preco_Unit As String
        Public Aprovadas As String
        Public Pagas As String
        Public Saldo_reajustado As String
        Public SubTotal As String
        Public DescricaoEmpresa As String
        Public DescricaoObra As String
        Public Vinculos As List(Of VinculosItemContDetail)
    End Class

    ''' <summary>
    ''' Selects which linked value is wanted: approved amount, linked balance or linked amount.
    ''' </summary>
    Public Enum EnTipoRetornoValorVincCont
        Aprovado = 0
        SaldoVinculado = 1
        Vinculado = 2
    End Enum

    ''' <summary>
    ''' Distinguishes items controlled by quantity (1) from items controlled by a money amount (2).
    ''' </summary>
    Public Enum EnTipoSI
        Qtde = 1
        Verba = 2
    End Enum

    Public Enum ENUM_ORIGEM
        NaoUsaTemporaria = 0 'Não usar o insumo para preencher dados das tabelas temporárias (Utilizado nas telas de medição)
        ManutencaoContrato = 1 'Informa que será utilizado o componente como serviço (Utilizado na tela manutenção de temporária)
        ''' <summary>
        ''' API has no comment of its own; its value is 2, after the two screen-based origins above.
        ''' </summary>
        API = 2
    End Enum

    ''' <summary>
    ''' Returns the open balance of one contract item by summing, over its ItensContSi rows,
    ''' Total_ItSi minus what is already approved plus additives. Example: Total_ItSi 1000, approved
    ''' 300, additives 50 gives 1000 - (300 + 50) = 650. An ItensContSi row with no matching TABVINC
    ''' row contributes its full Total_ItSi, because COALESCE turns the missing subtraction into 0.
    ''' </summary>
    Public Function RetornarSaldoItemContrato(ByVal empresa As Short, ByVal obra As String, ByVal contrato As Integer, ByVal item As Integer) As Double
        Dim rs As New UAUADODB.Recordset
        Dim sql As String
        Dim dal As New SqlClientEntity

        Try
            Dim saldoItens As Double = 0

            ' TABVINC groups each ItensContSi key joined to its ItensContrato item, sums
            ' Preco_itsi as Valor_Aprov, and adds a correlated sum of AdContSi prices matching the
            ' same nine-part key as val_ad. The outer join must repeat every key column, or a row
            ' would be subtracted against the wrong SI line. Apostrophes in obra are doubled so
            ' the value stays inside its SQL string literal.
            sql = " SELECT sum(Total_ItSi - COALESCE((TABVINC.Valor_Aprov + TABVINC.val_ad), 0)) Saldo " & _
                  " FROM   ItensContSi        " & _
                  "        LEFT JOIN (        " & _
                  "                 SELECT ic.Item_Itens, ic.Serv_itens, ics.Empresa_ItSi, ics.Contrato_ItSi, ics.Item_ItSi, " & _
                  "                        ics.Serv_ItSi, ics.ItemPl_ItSi, ics.Produto_ItSi, ics.ContratoPl_ItSi, ics.Obra_ItSi, ics.Ins_ItSi, " & _
                  "                        COALESCE(SUM(Preco_itsi), 0) Valor_Aprov, " & _
                  "                        COALESCE((SELECT SUM(AdContSi.Preco_AdSi)" & _
                  "                                    FROM AdContSi" & _
                  "                                   WHERE AdContSi.Empresa_AdSi     = ics.Empresa_ItSi" & _
                  "                                     AND AdContSi.NumContrato_AdSi = ics.Contrato_ItSi" & _
                  "                                     AND AdContSi.ItemCont_AdSi    = ics.Item_ItSi " & _
                  "                                     AND AdContSi.Obra_AdSi        = ics.Obra_ItSi" & _
                  "                                     AND AdContSi.InsumoPL_AdSi    = ics.Ins_ItSi" & _
                  "                                     AND AdContSi.Comp_AdSi        = ics.Serv_ItSi" & _
                  "                                     AND AdContSi.Item_AdSi        = ics.ItemPl_ItSi" & _
                  "                                     AND AdContSi.Prod_AdSi        = ics.Produto_ItSi" & _
                  "                                     AND AdContSi.Contrato_AdSi    = ics.ContratoPl_ItSi" & _
                  "                                     AND AdContSi.ItemCont_AdSi    = Item_Itens), 0) val_ad " & _
                  "                 FROM   ItensContrato ic " & _
                  "                        INNER JOIN ItensContSi ics" & _
                  "                                ON  ics.Empresa_ItSi     = ic.Empresa_itens" & _
                  "                                AND ics.Contrato_ItSi    = ic.Contrato_itens" & _
                  "                                AND ics.Item_ItSi        = ic.Item_Itens" & _
                  "                         LEFT JOIN vwdadosproc" & _
                  "                                ON  empresa_dproc        = empresa_itens" & _
                  "                                AND contrato_dproc       = contrato_itens" & _
                  "                         LEFT JOIN Itens_Proc ip" & _
                  "                                ON  ip.Empresa_Item      = ic.Empresa_itens" & _
                  "                                AND ip.CodInsProc_Item   = ic.Serv_itens" & _
                  "                                AND ip.ItemContProc_Item = ic.Item_Itens" & _
                  "                                AND ip.NumProc_Item      = NumProc_dproc" & _
                  "                                AND ObraProc_item        = Obra_dproc" & _
                  "                         LEFT JOIN ItemProcSI ips" & _
                  "                                ON  ips.Empresa_ItSi     = ip.Empresa_Item" & _
                  "                                AND ips.NumProc_itsi     = ip.NumProc_Item" & _
                  "                                AND ips.Obra_ItSi        = ip.ObraProc_Item" & _
                  "                                AND ips.InsumoProc_itsi  = ip.CodInsProc_Item" & _
                  "                                AND ics.Empresa_ItSi     = ips.Empresa_ItSi" & _
                  "                                AND ics.ContratoPl_ItSi  = ips.Contrato_ItSi" & _
                  "                                AND ics.Ins_ItSi         = ips.InsumoPL_itsi" & _
                  "                                AND ics.Obra_ItSi        = ips.Obra_ItSi" & _
                  "                                AND ics.Serv_ItSi        = ips.Comp_itsi" & _
                  "                                AND ics.ItemPl_ItSi      = ips.Item_ItSi" & _
                  "                                AND ics.Produto_ItSi     = ips.Prod_itsi" & _
                  "                  GROUP BY ic.Item_Itens, ic.Serv_itens, ics.Empresa_ItSi, ics.Contrato_ItSi, ics.Item_ItSi, " & _
                  "                           ics.Serv_ItSi, ics.ItemPl_ItSi, ics.Produto_ItSi, ics.ContratoPl_ItSi, ics.Obra_ItSi, ics.Ins_ItSi" & _
                  "              ) TABVINC " & _
                  "             ON  TABVINC.Empresa_ItSi    = ItensContSi.Empresa_ItSi" & _
                  "              AND TABVINC.Contrato_ItSi   = ItensContSi.Contrato_ItSi" & _
                  "              AND TABVINC.Item_ItSi       = ItensContSi.Item_ItSi" & _
                  "              AND TABVINC.Obra_ItSi       = ItensContSi.Obra_ItSi" & _
                  "              AND TABVINC.Ins_ItSi        = ItensContSi.Ins_ItSi" & _
                  "              AND TABVINC.Serv_ItSi       = ItensContSi.Serv_ItSi" & _
                  "              AND TABVINC.ItemPl_ItSi     = ItensContSi.ItemPl_ItSi" & _
                  "              AND TABVINC.Produto_ItSi    = ItensContSi.Produto_ItSi" & _
                  "              AND TABVINC.ContratoPl_ItSi = ItensContSi.ContratoPl_ItSi " & _
                  " WHERE  ItensContSi.Empresa_ItSi         = " & empresa & _
                  "        AND ItensContSi.Obra_ItSi        = '" & Replace(obra, "'", "''") & "' " & _
                  "        AND ItensContSi.Contrato_ItSi    = " & contrato & _
                  "        AND ItensContSi.Item_ItSi        = " & item

            ' The query has SUM and no GROUP BY, so it returns one row even when the item has no
            ' ItensContSi rows. In that case Saldo is NULL, and the result depends on how
            ' Comp.MetodosGerais.Dbl converts it.
            rs = dal.LoadSqlRecordset(sql)

            If Not rs.EOF Then
                saldoItens = Comp.MetodosGerais.Dbl(rs.Fields("Saldo").Value)
            End If

            ' Stays 0 only when the recordset comes back empty.
            Return saldoItens
        Catch ex As Exception
            ' Rethrows the original exception unchanged, with its stack trace.
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Builds and returns SQL text without running it; the caller executes it. Each branch unions
    ''' two sources. The pending-order temp table gives rows with Pedido set and Cotacao 0, and the
    ''' simulated-items table gives rows with Pedido 0 and Cotacao set. So a row tells the caller
    ''' which kind of link it is. UNION also drops duplicate pairs.
    ''' </summary>
    Public Function BuscaPedidoCotacaoCont(ByVal empresa As Short, ByVal contrato As Integer,
                                           ByVal numAditivo As Integer, ByVal servico As String,
                                           ByVal tipoServMat As Byte) As String

        Try
            Dim strSql As String

            ' tipoServMat 1 means the material environment (ItensCot_temp, ItensSimulados). Any
            ' other value, including 0, falls through to the service tables.
            If Comp.MetodosGerais.Dbl(tipoServMat) = 1 Then
                'Ambiente Material
                strSql = "SELECT Tab.Pedido, " & _
                         "         Tab.Cotacao " & _
                         "  FROM   ( " & _
                         "             SELECT NumPedido_temp AS Pedido, " & _
                         "                    0 AS Cotacao " & _
                         "             From ItensCot_temp " & _
                         "             Where Empresa_temp = " & empresa & _
                         "                    AND NumContServico_temp = " & contrato & _
                         "                    AND NumAditivo_temp = " & numAditivo & _
                         "                    AND Insumo_temp = '" & Replace(servico, "'", "''") & "' " & _
                         "            Union " & _
                         "             SELECT 0 AS Pedido, " & _
                         "                    Cotacao_sim As Cotacao " & _
                         "             From ItensSimulados " & _
                         "             Where Empresa_sim = " & empresa & _
                         "                    AND Contrato_sim = " & contrato & _
                         "                    AND NumAditivo_sim = " & numAditivo & _
                         "                    AND CodIns_Sim = '" & Replace(servico, "'", "''") & "') AS Tab"
            Else
                ' Service branch: the same shape as the material branch, over ItensCotServ_temp
                ' and ItensSimuladosServ, filtered by Serv_* columns instead of insumo columns.
                strSql = " SELECT Tab.Pedido, " & _
                         "         Tab.Cotacao " & _
                         "  FROM   ( " & _
                         "             SELECT NumPedido_ServTemp AS Pedido, 0 AS Cotacao " & _
                         "             From ItensCotServ_temp " & _
                         "             Where Empresa_ServTemp = " & empresa & _
                         "                    AND Contrato_ServTemp = " & contrato & _
                         "                    AND NumAditivo_ServTemp = " & numAditivo & _
                         "                    AND Serv_ServTemp = '" & Replace(servico, "'", "''") & "' " & _
                         "            UNION " & _
                         "             SELECT 0 AS Pedido, Cotacao_simServ AS Cotacao" & _
                         " FROM ItensSimuladosServ  " & _
                         "             Where Empresa_SimServ = " & empresa & _
                         "              AND Contrato_SimServ = " & contrato & _
                         "              AND NumAditivo_SimServ = " & numAditivo & _
                         "              AND Serv_SimServ = '" & Replace(servico, "'", "''") & "') AS Tab"
            End If

            Return strSql

        Catch ex As Exception

            Throw

        End Try
    End Function

    ''' <summary>
    ''' Reprova um contrato
    ''' </summary>
    ''' <param name="empresa">Código da empresa</param>
    ''' <param name="contrato">Código do contrato</param>
    ''' <param name="justificativa">Justificativa da reprovação</param>
    ''' <param name="origem">Origem da reprovação</param>
    ''' <returns>Uma instância de resultado de execução</returns>
    Public Function ReprovarContrato(ByVal empresa As Int32,
                                     ByVal contrato As Int32,
                                     ByVal justificativa As String,
                                     ByVal origem As String,
                                     Optional ByVal blnAtualizaStatus As Boolean = True) As ResultadoExecucao


        ' The result is built up with AddMensagem on each failure path. After the commit it is
        ' replaced by the notification result.
        Dim oResultado As New ResultadoExecucao
        Dim oGerContratos As New GerContratos
        Dim oRepContratos As New Contratos
        Dim oDto As New DtoDadosAprovacaoContrato
        Dim oGerAprovacao As New GerAprovacao
        Dim lstUsuaContrato As List(Of String)
        Dim sbCorpoEmailReprovar As New StringBuilder
        Dim oGerPermissoes As New GerPermissoes
        Dim oValidacaoAcesso As New Comp.Seguranca.ValidadePermissao
        Dim mensagemFalhaNotificacao As String = ""

        ' Begin, commit and rollback below are all called on this one manager instance, taken from
        ' TransactionMgr.ThreadTransactionMgr.
        Dim oTransacao As TransactionMgr = TransactionMgr.ThreadTransactionMgr

        Try

            ' Starts as success. Each validation below flips it to False, adds messages and exits
            ' before any write.
            oResultado.Sucesso = True

            'Valida a existência do contrato no sistema
            oRepContratos.loadDefaultView(MontarConsultaContratoComTotalReal(empresa, contrato))

            ' No row means the contract is missing. Because the lookup query uses inner joins, a
            ' contract without a matching Empresas or Obras row also ends here. This path sets
            ' Mensagem directly instead of using the contract header, since there is no row to
            ' describe.
            If (oRepContratos.RowCount = 0) Then
                oResultado.Sucesso = False
                oResultado.Mensagem = "Contrato não encontrado."
                ReprovarContrato = oResultado
                Exit Function
            End If

            'Valida se o usuário possui permissão para acessar a manutenção do contrato
            oValidacaoAcesso = oGerPermissoes.UsuarioPossuiPermissao(ContextoSeguranca.UsuarioUAU, oRepContratos.Empresa_cont, oRepContratos.Obra_cont, "OBCONT", EnumPermissaoUAU.Contrato_ManterStatusAprov)

            ' The permission is checked against the company and work read from the loaded contract
            ' row, not against the caller's arguments. The check uses screen key OBCONT and the
            ' right to maintain approval status.
            If (Not oValidacaoAcesso.TemPermissao) Then
                oResultado.Sucesso = False
                oResultado.AddMensagem(MontarMsgPadraoContrato(oRepContratos))
                oResultado.AddMensagem(oValidacaoAcesso.MensValidacao)
                oResultado.AddMensagem("")
                ReprovarContrato = oResultado
                Exit Function
            End If

            'Valida se o status atual do contrato permite ser reprovado
            If (oRepContratos.Situacao_cont = 3 Or oRepContratos.Situacao_cont = 4) Then
                ' Blocks on Situacao_cont, a different column from Status_cont, which this method
                ' later sets to 3.
                oResultado.Sucesso = False
                oResultado.AddMensagem(MontarMsgPadraoContrato(oRepContratos))
                oResultado.AddMensagem("Não é possível reprovar contratos que estejam nas situações 3 – Concluído ou 4 – Em Encerramento.")
                oResultado.AddMensagem("")
                ReprovarContrato = oResultado
                Exit Function
            End If

            'Valida se a justificativa foi informada
            If (String.IsNullOrWhiteSpace(justificativa) Or Len(Trim(justificativa)) < 10) Then
                ' IsNullOrWhiteSpace rejects Nothing and blanks; the length test applies after
                ' trimming. Example: "  curta  " trims to 5 characters and is rejected. Or
                ' evaluates both sides, which is harmless because VB Len and Trim treat Nothing as
                ' an empty string.
                oResultado.Sucesso = False
                oResultado.AddMensagem(MontarMsgPadraoContrato(oRepContratos))
                oResultado.AddMensagem("A justificativa para reprovação do contrato deve ser informada com no mínimo 10 caracteres.")
                oResultado.AddMensagem("")
                ReprovarContrato = oResultado
                Exit Function
            End If

            ' The transaction opens only after every validation has passed, so the early exits
            ' never leave one open.
            oTransacao.BeginTransaction()

            'Grava os usuários do contrato
            lstUsuaContrato = RetornarUsuariosDoContrato(empresa, contrato)

            'Exclui aprovação anterior
            oDto.ExcluirAprovacaoContrato(empresa, contrato, "", True)

            'Executa a reprovação do contrato
            If blnAtualizaStatus Then
                ' With blnAtualizaStatus False the status stays as it is. The attachment below
                ' still records 3 as the destination status.
                oGerContratos.AtualizarStatusContrato(empresa, contrato, 3)
            End If

            'Insere o anexo de alteração
            GravarAnexoAlteracaoStatusContrato(empresa, contrato, justificativa, origem, oRepContratos.Status_cont, 3)

            ' Committed before e-mailing, so a notification failure cannot undo the reproval.
            oTransacao.CommitTransaction()

            oResultado.Sucesso = True

            'Envia o email de notificação
            sbCorpoEmailReprovar = MontarCorpoEmailReprovacao(oRepContratos)

            ' Overwrites oResultado with the notification outcome. The success flag set just above
            ' therefore survives only if the notification also succeeds.
            oResultado = oGerAprovacao.NotificarDesaprovacao(lstUsuaContrato,
                                                             ContextoSeguranca.UsuarioUAU,
                                                             sbCorpoEmailReprovar,
                                                             EnTipoAprovacao.Contrato)

            ' A failed e-mail is not reported as a failed reproval. The notifier's message is
            ' saved before LimparMensagem clears it, then re-added after the contract header and a
            ' success notice, and Sucesso is forced back to True.
            If Not oResultado.Sucesso Then
                'Se ocorrer erro no envio da desaprovação do contrato que envie uma mensagem ao usuário que o contrato foi reprovado, porém, houve erro ao enviar e-mail de notificação
                mensagemFalhaNotificacao = oResultado.Mensagem
                oResultado.LimparMensagem()
                oResultado.AddMensagem(MontarMsgPadraoContrato(oRepContratos))
                oResultado.AddMensagem("Contrato reprovado com sucesso. No entanto, ocorreu um erro ao enviar a notificação por e-mail aos usuários vinculados ao contrato.")
                oResultado.AddMensagem(mensagemFalhaNotificacao)
                oResultado.AddMensagem("")
                oResultado.Sucesso = True
            End If

            Return oResultado

        Catch ex As Exception
            ' Any exception inside the Try rolls the transaction back and is then rethrown to the
            ' caller.
            oTransacao.RollbackTransaction()
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Writes an audit comment for a status change. It builds a multi-line text from the old and
    ''' new status labels, the upper-cased origin and an optional justification. It then inserts the
    ''' comment tied to the key "CONTRATO n" and refreshes the comment links for that key. origem
    ''' must not be Nothing, since ToUpper is called on it.
    ''' </summary>
    Private Sub GravarAnexoAlteracaoStatusContrato(ByVal empresa As Integer,
                                                   ByVal contrato As Integer,
                                                   ByVal justificativa As String,
                                                   ByVal origem As String,
                                                   ByVal byStatusAtual As Byte,
                                                   ByVal byStatusDestino As Byte)

        Dim oGerAnexo = New GerAnexo
        Dim sbComentario As New StringBuilder
        ' The link key, e.g. contract 125 gives "CONTRATO 125". It is passed unchanged to both the
        ' insert and the link update, so the two must use the same text.
        Dim metaVinculo As String = String.Format("CONTRATO {0}", contrato)

        Try
            ' Labels are padded with spaces so the colons line up when the text is shown in a
            ' fixed-width font.
            sbComentario.AppendLine(String.Format("Status anterior: {0}", FormatarStatusContrato(byStatusAtual)))
            sbComentario.AppendLine(String.Format("Status atual   : {0}", FormatarStatusContrato(byStatusDestino)))
            sbComentario.AppendLine(String.Format("Origem         : {0}", origem.ToUpper))

            ' DesaprovarContrato passes an empty justification, so its comments have only three
            ' lines.
            If (Not String.IsNullOrWhiteSpace(justificativa)) Then
                sbComentario.AppendLine(String.Format("Justificativa  : {0}", justificativa))
            End If

            ' Stamped with the current local time and the signed-in user in upper case.
            oGerAnexo.InserirComentario(GerAnexo.TipoComentario.Texto,
                                        metaVinculo,
                                        sbComentario.ToString,
                                        Now,
                                        UCase(ContextoSeguranca.UsuarioUAU),
                                        empresa,
                                        Nothing,
                                        GerAnexo.TipoSelecaoComentario.Vinculo,
                                        Nothing)


            ' Runs after the insert so that the newly inserted comment is included in the links
            ' updated for this key.
            oGerAnexo.AtualizarVinculos(GerAnexo.TipoAnexo.Comentario, metaVinculo, empresa, True)

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Returns the users to notify: every approver recorded in AprovacaoContrato plus the
    ''' contract's Quem_cont. UNION and GROUP BY on Usuario leave each name once.
    ''' </summary>
    Private Function RetornarUsuariosDoContrato(ByVal empresa As Integer, ByVal contrato As Integer) As List(Of String)
        Dim sbSQL As New Text.StringBuilder
        Dim dalSql As New SqlClientEntity
        Dim rsUsuario As UAUADODB.Recordset
        Dim lstUsuaContrato As New List(Of String)

        Try
            sbSQL.AppendLine("SELECT * FROM (")
            sbSQL.AppendLine("    SELECT UsrAprov_ApCont As Usuario FROM AprovacaoContrato")
            sbSQL.AppendLine("    WHERE Empresa_ApCont = " & empresa)
            sbSQL.AppendLine("        AND CodCont_ApCont = " & contrato)
            sbSQL.AppendLine("    UNION")
            sbSQL.AppendLine("    SELECT Quem_cont As Usuario FROM Contratos")
            sbSQL.AppendLine("    WHERE Empresa_cont = " & empresa)
            sbSQL.AppendLine("        AND Cod_cont = " & contrato)
            sbSQL.AppendLine(") AS TabUsrContrato")
            sbSQL.AppendLine("GROUP BY TabUsrContrato.Usuario")

            rsUsuario = dalSql.LoadSqlRecordset(sbSQL.ToString)

            If Not rsUsuario.EOF Then
                While Not rsUsuario.EOF
                    ' Appending "" makes the field value a String before it is added to the list.
                    lstUsuaContrato.Add((rsUsuario.Fields("Usuario").Value & ""))
                    rsUsuario.MoveNext()
                End While
            End If

            Return lstUsuaContrato
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Builds the HTML body of the reproval e-mail: lines joined by &lt;br&gt;, pointing the reader
    ''' to the attached justification. It reads DescricaoEmpresa, DescricaoObra and TotalReal, which
    ''' exist only when the contract was loaded through MontarConsultaContratoComTotalReal.
    ''' </summary>
    Private Function MontarCorpoEmailReprovacao(ByVal oContrato As Contratos) As StringBuilder
        Dim sbDados As New StringBuilder

        Try
            sbDados.AppendLine("<br>Verifique justificativa anexada ao contrato. <br> ")
            sbDados.AppendLine(String.Format("Empresa: {0} - {1} <br> ", oContrato.Empresa_cont, oContrato.GetColumn("DescricaoEmpresa")))
            sbDados.AppendLine(String.Format("Obra: {0} - {1} <br> ", oContrato.Obra_cont, oContrato.GetColumn("DescricaoObra")))
            sbDados.AppendLine(String.Format("Contrato: {0} - {1} <br> ", oContrato.Cod_cont, oContrato.Objeto_cont))
            ' The Standard format gives thousands separators and two decimals, e.g. 12345.6
            ' becomes 12,345.60 under an en-US culture. The separators follow the current culture.
            sbDados.AppendLine(String.Format("Valor: R$ {0} <br> ", Format(Dbl(oContrato.GetColumn("TotalReal")), "Standard")))

            Return sbDados
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns SQL that loads one contract with company and work descriptions and a computed
    ''' TotalReal. Per item: (contracted quantity - measured quantity) * unit price +
    ''' SaldoMedicao_Itens + measured value, summed over the contract's items. Example: quantity 10,
    ''' price 50, measured 4 units worth 220, SaldoMedicao 0 gives 6 * 50 + 0 + 220 = 520. A
    ''' contract with no items yields no grouped row, so the outer apply gives TotalReal NULL.
    ''' </summary>
    Private Function MontarConsultaContratoComTotalReal(ByVal empresa As Integer, ByVal contrato As Integer) As String

        Dim sbComandoSQL As New StringBuilder

        Try
            ' The inner OUTER APPLY always returns one row per item, with COALESCE making
            ' unmeasured items count as 0 quantity and 0 value. Their full quantity * price
            ' therefore remains in the total.
            sbComandoSQL.AppendLine(String.Format("SELECT Contratos.* , Obras.descr_obr AS DescricaoObra , Empresas.Desc_emp AS DescricaoEmpresa , TabTotalReal.TotalReal
                           FROM Contratos
	                           INNER JOIN Empresas
		                           ON Empresas.Codigo_emp = Contratos.Empresa_cont
	                           INNER JOIN Obras
		                           ON Obras.Empresa_obr = Contratos.Empresa_cont
			                           AND Obras.cod_obr = Contratos.Obra_cont
                               OUTER APPLY (SELECT 
                                                  ISNULL(CAST(SUM(
                                                  ((ItensContrato.Qtde_itens - ItensMedicao.QuantidadeMedida) * ItensContrato.Preco_itens)
                                                  + ItensContrato.SaldoMedicao_Itens
                                                   + ItensMedicao.ValorMedido
                                                   ) AS NUMERIC(18,2)), 0) AS TotalReal
                                             FROM ItensContrato
                                                   OUTER APPLY (SELECT COALESCE(SUM(CAST(Total_item AS NUMERIC(18,2))), 0) AS ValorMedido,
                                                                       COALESCE(SUM(Qtde_Item), 0) AS QuantidadeMedida
                                                                 FROM ItensMedicao
                                                                       WHERE ItensContrato.Empresa_itens  = ItensMedicao.Empresa_Item
                                                                          AND ItensContrato.Contrato_itens = ItensMedicao.Contrato_Item
                                                                           AND ItensContrato.Item_itens = ItensMedicao.ItensCont_Item
                                                               ) ItensMedicao
                                                                         WHERE ItensContrato.Empresa_itens   = Contratos.Empresa_cont
                                                                           AND ItensContrato.Contrato_itens  = Contratos.Cod_cont
                                                                         GROUP BY 
                                                                             ItensContrato.Empresa_itens,
                                                                             ItensContrato.Contrato_itens
                                           ) As TabTotalReal
                           WHERE Contratos.Empresa_cont = {0}
	                           AND Contratos.Cod_cont = {1}", empresa, contrato))

            Return sbComandoSQL.ToString
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns a three-line header (company, work, contract with its object). Failure messages put
    ''' it first so the user knows which contract the lines that follow refer to. It needs the
    ''' description columns from the total-real query.
    ''' </summary>
    Private Function MontarMsgPadraoContrato(ByVal oContrato As Contratos) As String
        Dim sbDados As New StringBuilder
        Dim mensagem As String

        Try
            sbDados.AppendLine(String.Format("Empresa: {0} - {1}", oContrato.Empresa_cont, oContrato.GetColumn("DescricaoEmpresa")))
            sbDados.AppendLine(String.Format("Obra: {0} - {1}", oContrato.Obra_cont, oContrato.GetColumn("DescricaoObra")))
            sbDados.AppendLine(String.Format("Contrato: {0} - {1}", oContrato.Cod_cont, oContrato.Objeto_cont))
            mensagem = sbDados.ToString
            Return mensagem
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Moves a contract back to an unapproved state. The target is 2 (Em Aditivo) when
    ''' AcompExecContrato has rows for it, otherwise 0 (Não Aprovado). After ValidarContrato passes,
    ''' it deletes the approval, sets the status and writes the audit comment only if the status
    ''' differs. It sends no e-mail.
    ''' </summary>
    Public Function DesaprovarContrato(ByVal empresa As Int32,
                                     ByVal contrato As Int32,
                                     ByVal origem As String) As ResultadoExecucao
        Dim sbSQL As New Text.StringBuilder
        Dim dalSql As New SqlClientEntity
        Dim oGerContratos As New GerContratos

        Dim strErr As String = String.Empty

        Dim oResultado As New ResultadoExecucao
        Dim oDto As New DtoDadosAprovacaoContrato
        Dim oRepContratos As New Contratos

        Try
            Dim sTipoContrato As Byte

            sbSQL.Append(String.Format(" SELECT Cod_aec FROM AcompExecContrato WHERE Empresa_aec = {0} And Contrato_aec = {1}", empresa, contrato))

            ' Any tracking row means target 2; an empty result means 0.
            sTipoContrato = If(dalSql.LoadSqlRecordset(sbSQL.ToString).EOF, 0, 2)

            ' A validation failure returns strErr as the message, with Sucesso False, before
            ' anything is written.
            If Not oGerContratos.ValidarContrato(contrato, 0, 1,
                                                 True, False, False, False, sTipoContrato.ToString,
                                                 False, empresa, 0, 0, strErr) Then
                oResultado.Sucesso = False
                oResultado.AddMensagem(strErr)
                oResultado.AddMensagem("")
                Return oResultado
            End If

            oRepContratos.loadDefaultView(MontarConsultaContratoComTotalReal(empresa, contrato))

            'Só altera o status caso o contrato ainda não esteja no status de destino
            If sTipoContrato <> oRepContratos.Status_cont Then
                oDto.ExcluirAprovacaoContrato(empresa, contrato, "", True)
                oGerContratos.AtualizarStatusContrato(empresa, contrato, sTipoContrato)

                'Insere anexo de comentário
                GravarAnexoAlteracaoStatusContrato(empresa, contrato, "", origem, oRepContratos.Status_cont, sTipoContrato)
            End If

            oResultado.Sucesso = True

            Return oResultado

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Maps the status codes 0 to 3 to their display labels for audit comments. Any other value,
    ''' e.g. 4, becomes "Desconhecido".
    ''' </summary>
    Private Function FormatarStatusContrato(ByVal byStatus As Byte) As String
        Select Case byStatus
            Case 0
                Return "0 - Não Aprovado"
            Case 1
                Return "1 - Aprovado"
            Case 2
                Return "2 - Em Aditivo"
            Case 3
                Return "3 - Reprovado"
            Case Else
                Return "Desconhecido"
        End Select
    End Function

    ''' <summary>
    ''' Verifica se o contrato possui requisição de aprovação
    ''' </summary>
    ''' <param name="empresa">Código da empresa</param>
    ''' <param name="contrato">Código do contrato</param>
    ''' <returns>True se existir requisição ou False em caso contrário</returns>
    Public Function PossuiAprovacaoContrato(ByVal empresa As Int32,
                                            ByVal contrato As Int32) As Boolean
        ' Uses the Contracts repository only as a generic query runner. It loads approval rows and
        ' treats one or more as true.
        Dim rep As New Contratos

        Try
            rep.loadDefaultView($"SELECT * FROM AprovacaoContrato WHERE Empresa_ApCont = {empresa} and CodCont_ApCont = {contrato}")

            If rep.RowCount > 0 Then Return True

            Return False

        Catch ex As Exception
            Throw
        End Try
    End Function

#Region "IDisposable Support"
    ' IDisposable
    Protected Overridable Sub Dispose(disposing As Boolean)
        ' Only marks the instance as disposed; nothing is released here, and later calls change
        ' nothing more.
        If Not Me.disposedValue Then
            Me.disposedValue = True
        End If
    End Sub


    ' This code added by Visual Basic to correctly implement the disposable pattern.
    Public Sub Dispose() Implements IDisposable.Dispose
        ' Do not change this code.  Put cleanup code in Dispose(ByVal disposing As Boolean) above.
        Dispose(True)
        ' Finalization is suppressed after Dispose(True) has run, so the object is not queued for
        ' a finalizer.
        GC.SuppressFinalize(Me)
    End Sub
#End Region

End Class
