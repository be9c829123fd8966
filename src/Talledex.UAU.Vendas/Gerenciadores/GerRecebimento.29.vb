' Groups the database operations behind card receipts and their links to bank financial-control
' entries (EntSaiEmpAplic) for sale proposals. Card receipt rows are collected from a proposal's
' receipt view, optionally cancelled at the card acquirer through GerMeioPagamento and
' GerIntegraCartaoNTK, and then deleted from PropostaRecebePgtoCartao. Other members query whether
' a receipt already has a reconciled entry, load those entries, or find the control number of a
' card receipt by its NSU. The ExcluirVinculo and ExcluirControleFinanceiro builders only return
' DELETE statement text, and the caller runs it. ConsultaControleFinanceiroRecebePgtoComLink lists
' receipt-linked entries that take part in an application/redemption link.
Imports System.Text
Imports Talledex.UAU.Comp
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Reports.Services
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.Vendas.DTOs
Imports Talledex.UAU.Vendas.DTOs.Cartao
Imports Newtonsoft.Json.Linq
Imports UAUADODB
Imports Talledex.UAU.Vendas.Enumeradores.EnumeradoresVenda
Imports Microsoft.VisualBasic.CompilerServices

Namespace Gerenciadores
Partial Public Class GerRecebimento

    ''' <summary>
    ''' Removes the card payment rows that belong to the proposal's card receipts (Tipo_prpg "T").
    ''' If CancelaNaAdquirente is true and the password is not blank, it first cancels each matching
    ''' sale intention at the acquirer. The view passed in is rewound before it returns, and any
    ''' exception is rethrown to the caller.
    ''' </summary>
    Public Sub ExcluirRecebimentoCartaoDaProposta(ByVal oPropReceb As PropostaRecebePgto, _
                                              Optional ByVal CancelaNaAdquirente As Boolean = False, _
                                              Optional ByVal senhaCancelaCartao As String = "")

        Dim oPropostaRecebePgtoCartao As New PropostaRecebePgtoCartao
        Dim strNumRect As String = String.Empty
        Try

            '-- Número referências dos Recebimentos
            oPropReceb.DefaultView.MoveFirst()
            ' Scans every receipt row from the first one. Only card rows ("T") add their Num_prpg
            ' to the list that the later IN filters use.
            While Not oPropReceb.DefaultView.EOF

                If oPropReceb.DefaultView.Fields("Tipo_prpg").Value & "" = "T" Then
                    ' The comma is added only once the list already has an item. For example, rows
                    ' 10 (T), 11 (other) and 12 (T) produce "10,12".
                    strNumRect = strNumRect & IIf(strNumRect <> String.Empty, ",", "") & oPropReceb.DefaultView.Fields("Num_prpg").Value
                End If
                oPropReceb.DefaultView.MoveNext()
            End While

            ' Rewinds the view so that the Empresa_prpg read inside the cancellation loop comes
            ' from the first receipt row, and so the caller gets the view back at its start.
            oPropReceb.DefaultView.MoveFirst()

            ' When the proposal has no card receipts, the method neither cancels nor deletes
            ' anything.
            If strNumRect.Trim <> String.Empty Then

                ' Rotina de Cancelamento na Adquirente
                If (CancelaNaAdquirente And senhaCancelaCartao.Trim <> String.Empty) Then

                    oPropostaRecebePgtoCartao = New PropostaRecebePgtoCartao
                    Dim oMeioPagamento As New GerMeioPagamento
                    Dim oIntegraCartaoNTK As New GerIntegraCartaoNTK
                    Dim oDadosCancelarPagamento As New DadosCancelarPagamento
                    Dim intencaoVenda As New Talledex.UAU.Vendas.DTOs.Cartao.IntencaoVenda
                    Dim strToken As String

                    ' Loads each card row together with its terminal code, establishment code,
                    ' acquirer number and obra. It reaches them through the TerminaisPgto,
                    ' Estabelecimentos and EstabelecimentosObras inner joins, so a card row with
                    ' no matching terminal, establishment or establishment/obra link is not loaded
                    ' and is never cancelled. Distinct collapses identical rows that the joins can
                    ' produce.
                    With oPropostaRecebePgtoCartao
                        .Query.Distinct = True
                        .Query.AddResultExpression("PropostaRecebePgtoCartao.*") 'Pega as colunas da tabela onde o alias foi definido
                        .Query.AddResultColumn("CodEstab_est")
                        .Query.AddResultColumn("NumAdq_est")
                        .Query.AddResultColumn("Obra_esob")
                        .Query.AddResultColumn("CodTerminal_ter")
                        .Joins.Add("TerminaisPgto", JoinParameter.enumJoinType.Inner)
                        .Joins("TerminaisPgto").NumTerminal_prpc.JoinColumn = "Num_ter"

                        .Joins.Add("Estabelecimentos", JoinParameter.enumJoinType.Inner)
                        .Joins("Estabelecimentos").AddJoinCondition(.Joins("TerminaisPgto"), TerminaisPgto.Parameters.NumEst_ter, WhereParameter.Operand.Equal).JoinColumn = "Num_est"

                        .Joins.Add("EstabelecimentosObras", JoinParameter.enumJoinType.Inner)
                        .Joins("EstabelecimentosObras").AddJoinCondition(.Joins("Estabelecimentos"), Estabelecimentos.Parameters.Num_est, WhereParameter.Operand.Equal).JoinColumn = "NumEst_esob"

                        ' Filters by the comma list built above, for example NumPrpg_prpc IN
                        ' (10,12).
                        .Where.NumPrpg_prpc.Operator = WhereParameter.Operand.IN
                        .Where.NumPrpg_prpc.Value = strNumRect

                        .Query.Load(Talledex.UAU.DAL.WhereParameter.Conj.And)

                        Dim oreccartoes As UAUrecordset
                        oreccartoes = .DefaultView

                        ' For each card row, it fetches an integration token for the terminal,
                        ' establishment, company, obra and acquirer, then looks up the sale
                        ' intention by the row's reference number using that token.
                        While Not oreccartoes.EOF

                            'BUSCAR TOKEN DE INTEGRAÇÃO
                            strToken = oMeioPagamento.BuscaTokenInteg(oreccartoes.Fields("CodTerminal_ter").Value, oreccartoes.Fields("CodEstab_est").Value, oPropReceb.DefaultView.Fields("Empresa_prpg").Value, oreccartoes.Fields("Obra_esob").Value, oreccartoes.Fields("NumAdq_est").Value)

                            intencaoVenda = oIntegraCartaoNTK.ConsultaIntencaoVendaPorRef(
                                                                        oreccartoes.Fields("CodTerminal_ter").Value,
                                                                        oreccartoes.Fields("NumReferencia_prpc").Value,
                                                                        strToken)
                            ' An Id of zero or below means no sale intention was found, so that
                            ' row is skipped without a cancellation request. The same
                            ' DadosCancelarPagamento instance is reused, and each of its fields is
                            ' overwritten on every pass.
                            If intencaoVenda.Id > 0 Then
                                oDadosCancelarPagamento.intencaoVendaId = intencaoVenda.Id
                                oDadosCancelarPagamento.terminalId = oreccartoes.Fields("CodTerminal_ter").Value
                                oDadosCancelarPagamento.aguardarTefIniciarTransacao = False
                                oDadosCancelarPagamento.senhaTecnica = senhaCancelaCartao

                                'CANCELAR TRANSAÇÃO
                                oIntegraCartaoNTK.CancelarPagCartao(oDadosCancelarPagamento, strToken)
                            End If
                            oreccartoes.MoveNext()
                        End While
                        oreccartoes = Nothing
                    End With

                End If

                ' Local deletion runs whether or not cancellation was requested. An exception
                ' raised during the cancellation loop leaves this method before any row is
                ' deleted.
                Using oPropostaRecebePgtoCartaoExclusao As New PropostaRecebePgtoCartao
                    oPropostaRecebePgtoCartao = New PropostaRecebePgtoCartao
                    With oPropostaRecebePgtoCartao
                        .Where.NumPrpg_prpc.Operator = WhereParameter.Operand.IN
                        .Where.NumPrpg_prpc.Value = strNumRect
                        .Query.Load(Talledex.UAU.DAL.WhereParameter.Conj.And)
                        While Not .DefaultView.EOF
                            ' Deletes through the separate Exclusao object, keyed by each loaded
                            ' row's NumPrpg_prpc, while the loaded view is walked to its end.
                            oPropostaRecebePgtoCartaoExclusao.Delete(oPropostaRecebePgtoCartao.DefaultView.Fields("NumPrpg_prpc").Value)
                            .DefaultView.MoveNext()
                        End While
                    End With
                End Using

            End If

        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Returns True as soon as the query finds at least one receipt row for this company and
    ''' receipt number that is tied to a financial-control entry through
    ''' EntSaiEmpAplicPropostaRecebePgto.
    ''' </summary>
    Public Function ExisteRecebimentoConciliadoProposta(ByVal empresa As Integer, _
                                                        ByVal recebimento As Integer) As Boolean

        Dim oPropReceb As New PropostaRecebePgto

        Try

            With oPropReceb
                .Where.Empresa_prpg.Operator = WhereParameter.Operand.Equal
                .Where.Empresa_prpg.Value = empresa

                .Where.NumReceb_prpg.Operator = WhereParameter.Operand.Equal
                .Where.NumReceb_prpg.Value = recebimento

                .Joins.Add("EntSaiEmpAplicPropostaRecebePgto", JoinParameter.enumJoinType.Inner)
                .Joins("EntSaiEmpAplicPropostaRecebePgto").Num_prpg.JoinColumn = "Num_prpg"

                ' Restricts the join to entry movements (EntradaSaida.Entrada), so links to exit
                ' movements do not count as reconciled.
                .Query.AddWhereParemeter(WhereParameter.Conj.AND_, _
                                         EntSaiEmpAplicPropostaRecebePgto.ColumnNames.EntSai_es, _
                                         SqlDbType.Int, _
                                         WhereParameter.Operand.Equal, _
                                         Enumeradores.EnumeradoresVenda.EntradaSaida.Entrada)

                .Query.Load(WhereParameter.Conj.And)

                ' Only whether rows exist matters here. The loaded rows are not returned.
                If .DefaultView.EOF Then
                    Return False

                Else
                    Return True

                End If

            End With

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Loads the distinct EntSaiEmpAplic entries linked to the given company's receipts. The
    ''' recebimento value is used with IN, so it can hold a comma list such as "5,7".
    ''' </summary>
    Public Function RetornarRecebimentoConciliadoProposta(ByVal empresa As Integer, _
                                                          ByVal recebimento As String) As EntSaiEmpAplic

        Dim oEntSaiEmpAplic As New EntSaiEmpAplic

        Try

            With oEntSaiEmpAplic

                .Query.Distinct = True

                .Joins.Add("EntSaiEmpAplicPropostaRecebePgto", JoinParameter.enumJoinType.Inner)

                ' Matches on the full five-column key (company, bank, account, number, entry/exit)
                ' so that each link row finds only its own entry.
                .Joins("EntSaiEmpAplicPropostaRecebePgto").Empresa_es.JoinColumn = "Empresa_es"
                .Joins("EntSaiEmpAplicPropostaRecebePgto").Banco_es.JoinColumn = "Banco_es"
                .Joins("EntSaiEmpAplicPropostaRecebePgto").Conta_es.JoinColumn = "Conta_es"
                .Joins("EntSaiEmpAplicPropostaRecebePgto").Num_es.JoinColumn = "Num_es"
                .Joins("EntSaiEmpAplicPropostaRecebePgto").EntSai_es.JoinColumn = "EntSai_es"

                .Joins.Add("PropostaRecebePgto", JoinParameter.enumJoinType.Inner)
                ' Goes on from the link table to PropostaRecebePgto by Num_prpg, so that the
                ' company and receipt filters below can be applied on the receipt table.
                .Joins("PropostaRecebePgto").AddJoinCondition(.Joins("EntSaiEmpAplicPropostaRecebePgto"), EntSaiEmpAplicPropostaRecebePgto.Parameters.Num_prpg, WhereParameter.Operand.Equal).JoinColumn = "Num_prpg"

                .Query.AddWhereParemeter(WhereParameter.Conj.AND_, _
                                         PropostaRecebePgto.ColumnNames.Empresa_prpg, _
                                         SqlDbType.Int, _
                                         WhereParameter.Operand.Equal, _
                                         empresa)

                .Query.AddWhereParemeter(WhereParameter.Conj.AND_, _
                                         PropostaRecebePgto.ColumnNames.NumReceb_prpg, _
                                         SqlDbType.Char, _
                                         WhereParameter.Operand.IN, _
                                         recebimento)

                .Query.Load(WhereParameter.Conj.And)

            End With

            ' Returns the business object even when nothing matched. Callers must check its rows.
            Return oEntSaiEmpAplic

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Returns NumCont_prpg of a card receipt ("T", Modalidade_prpc 0) with the given company,
    ''' bank, account and NSU, or 0 when there is none. Only the first row found is used.
    ''' </summary>
    Public Function BuscarNumControlePropostaRecebePgto(ByVal empresa As Integer, _
                                                        ByVal conta As String, _
                                                        ByVal banco As String, _
                                                        ByVal NSU As String) As Integer

        Dim oPropReceb As New PropostaRecebePgto
        Dim rs As New Recordset
        Dim sSQL As New Text.StringBuilder

        Try

            oPropReceb.Query.AddResultColumn(PropostaRecebePgto.ColumnNames.NumCont_prpg)

            sSQL.Append("SELECT PropostaRecebePgto.NumCont_prpg")
            sSQL.Append("     FROM   PropostaRecebePgto ")
            sSQL.Append("         INNER JOIN PropostaRecebePgtoCartao ")
            sSQL.Append("             ON  PropostaRecebePgtoCartao.NumPrpg_prpc = PropostaRecebePgto.Num_prpg ")
            sSQL.Append(" WHERE  Tipo_prpg  = 'T' ")
            ' The company is an Integer and goes in unquoted. Bank, account and NSU are text
            ' literals whose single quotes are doubled, so "O'1" becomes 'O''1'.
            sSQL.Append(" AND Empresa_prpg      = " & CStr(empresa) & "")
            sSQL.Append(" AND BancoChq_prpg     = '" & Replace(CStr(banco), "'", "''") & "'")
            sSQL.Append(" And ContaChq_prpg     = '" & Replace(CStr(conta), "'", "''") & "'")
            sSQL.Append(" AND PropostaRecebePgtoCartao.NSU_prpc = '" & Replace(CStr(NSU), "'", "''") & "'")
            sSQL.Append(" AND PropostaRecebePgtoCartao.Modalidade_prpc = 0 ")

            rs = oPropReceb.LoadSqlRecordset(sSQL.ToString, Nothing, CommandTypeEnum.adCmdStoredProc)

            ' The column value is returned through the Integer result of the function.
            If Not rs.EOF Then
                Return rs.Fields(PropostaRecebePgto.ColumnNames.NumCont_prpg).Value
            Else
                Return 0

            End If


        Catch ex As Exception
            Throw
        End Try

    End Function

#Region "EntSaiEmpAplicRecebePgto"

    ''' <summary>
    ''' Builds, but does not run, a DELETE for the link between a receipt and a financial-control
    ''' entry. It returns an empty string when ConsultarVinculoControleFinanceiroEntSaiEmpAplic
    ''' finds no link, so callers can skip running it.
    ''' </summary>
    Public Function MontaExcluirVinculoControleFinanceiroRecebePgto(ByVal empresa As Integer, _
                                                                    ByVal numRecebimento As Integer, _
                                                                    ByVal entSai As Comp.Enumeradores.EntradaSaidaControleFinanceiro) As String

        Dim sSQL As New System.Text.StringBuilder
        Dim rsVinculo As EntSaiEmpAplicRecebePgto

        Try

            rsVinculo = ConsultarVinculoControleFinanceiroEntSaiEmpAplic(empresa, numRecebimento, entSai)

            If rsVinculo.RowCount > 0 Then

                sSQL.Append("DELETE FROM EntSaiEmpAplicRecebePgto")
                ' The key values come from the first loaded link row, not from the parameters, so
                ' the statement targets exactly the row that was found.
                sSQL.Append(" WHERE Empresa_esrp = " & rsVinculo.Empresa_esrp)
                sSQL.Append(" AND NumReceb_esrp = " & rsVinculo.NumReceb_esrp)
                sSQL.Append(" AND TipoRpg_esrp = 'E'")
                sSQL.Append(" AND NumContRpg_esrp = " & rsVinculo.NumContRpg_esrp)
                sSQL.Append(" AND EntSai_esrp = " & rsVinculo.EntSai_esrp)

            End If

            Return sSQL.ToString

        Catch ex As Exception
            Throw ex
        End Try

    End Function

    ''' <summary>
    ''' Builds, but does not run, a DELETE of one EntSaiEmpAplic entry identified by company, bank,
    ''' account, entry/exit and control number. Only the account is quoted, with its single quotes
    ''' doubled.
    ''' </summary>
    Public Function MontaExcluirControleFinanceiroRecebePgtoPorVinculo(ByVal empresa As Integer, _
                                                                       ByVal banco As Integer, _
                                                                       ByVal conta As String, _
                                                                       ByVal numControle As Integer, _
                                                                       ByVal entSai As Comp.Enumeradores.EntradaSaidaControleFinanceiro) As String

        Dim sSQL As New System.Text.StringBuilder

        Try

            sSQL.Append("DELETE FROM EntSaiEmpAplic")
            sSQL.Append(" WHERE Empresa_es = " & empresa)
            sSQL.Append(" AND Banco_es = " & banco)
            sSQL.Append(" AND Conta_es = '" & Replace(conta, "'", "''") & "'")
            sSQL.Append(" AND EntSai_es = " & entSai)
            sSQL.Append(" AND Num_es = " & numControle)

            Return sSQL.ToString

        Catch ex As Exception
            Throw ex
        End Try

    End Function

    ''' <summary>
    ''' Retorna o recordset de eventos de cartão que impede a alteração do recebimento que possui link de aplicação/resgate
    ''' </summary>
    Public Function ConsultaControleFinanceiroRecebePgtoComLink(ByVal empresa As Short, _
                                                                ByVal recebimento As String, _
                                                                ByVal tipoControle As Comp.Enumeradores.EntradaSaidaControleFinanceiro, _
                                                                ByVal tipoRecebimento As String, _
                                                                ByVal numeroRec As Short) As UAUADODB.Recordset

        ' The query keeps a receipt-linked entry only when EntSaiEmpAplicLink has a row for it in
        ' either direction.
        Dim sSQL As New StringBuilder
        Dim rs As New UAUADODB.Recordset

        Dim oDeposito As New Depositos

        Try

            ' The first left join finds links where this entry is the source. The aliased second
            ' join finds links where it is the target (the *Link_esl columns).
            sSQL.AppendLine("SELECT EntSaiEmpAplicRecebePgto.*
                            FROM EntSaiEmpAplicRecebePgto
                            LEFT JOIN EntSaiEmpAplicLink
                              ON EntSaiEmpAplicLink.Empresa_esl = EntSaiEmpAplicRecebePgto.Empresa_esrp
                                AND EntSaiEmpAplicLink.Banco_esl = EntSaiEmpAplicRecebePgto.Banco_esrp
                                AND EntSaiEmpAplicLink.Conta_esl = EntSaiEmpAplicRecebePgto.Conta_esrp
                                AND EntSaiEmpAplicLink.Num_esl = EntSaiEmpAplicRecebePgto.Num_esrp
                                AND EntSaiEmpAplicLink.EntSai_esl = EntSaiEmpAplicRecebePgto.EntSai_esrp
                            LEFT JOIN EntSaiEmpAplicLink AS EntSaiEmpAplicLink1
                              ON EntSaiEmpAplicLink1.EmpresaLink_esl = EntSaiEmpAplicRecebePgto.Empresa_esrp
                                AND EntSaiEmpAplicLink1.BancoLink_esl = EntSaiEmpAplicRecebePgto.Banco_esrp
                                AND EntSaiEmpAplicLink1.ContaLink_esl = EntSaiEmpAplicRecebePgto.Conta_esrp
                                AND EntSaiEmpAplicLink1.NumLink_esl = EntSaiEmpAplicRecebePgto.Num_esrp
                                AND EntSaiEmpAplicLink1.EntSaiLink_esl = EntSaiEmpAplicRecebePgto.EntSai_esrp")

            ' The receipt list is rebuilt by MontarListaNumerosRecebimento into plain integers, so
            ' "'12', 15" becomes IN (12,15). A non-numeric item raises ArgumentException before
            ' any query runs.
            sSQL.AppendLine(String.Format("WHERE Empresa_esrp = {0} AND NumReceb_esrp IN ({1})",
                                          empresa,
                                          MontarListaNumerosRecebimento(recebimento)))

            ' The control type goes in as its integer value, for example CInt of the enum. The
            ' receipt type is quoted with its single quotes doubled.
            sSQL.AppendLine(String.Format("AND EntSai_esrp = {0} AND TipoRpg_esrp = '{1}' AND NumContRpg_esrp = {2}",
                                          CInt(tipoControle),
                                          Replace(tipoRecebimento, "'", "''"),
                                          numeroRec))

            ' Keeps only entries with a link on either side. Entries with no link make both joined
            ' columns NULL and drop out.
            sSQL.AppendLine("AND (EntSaiEmpAplicLink.Empresa_esl IS NOT NULL OR EntSaiEmpAplicLink1.Empresa_esl IS NOT NULL)")

            rs = oDeposito.LoadSqlRecordset(sSQL.ToString, Nothing, CommandTypeEnum.adCmdStoredProc)

        Catch ex As Exception
            Throw
        End Try

        ' An empty recordset means no linked event blocks changing the receipt.
        Return rs

    End Function

    ''' <summary>
    ''' Splits the input on commas, trims spaces and single quotes from each item, and parses it as
    ''' an invariant-culture integer. For example, " '3' ,04" becomes "3,4". A null input is treated
    ''' as empty, and an empty string, a blank item or a trailing comma produces an item that fails
    ''' to parse, so ArgumentException is thrown.
    ''' </summary>
    Private Shared Function MontarListaNumerosRecebimento(ByVal recebimento As String) As String

        Dim itens As New System.Collections.Generic.List(Of String)

        For Each item As String In If(recebimento, String.Empty).Split(","c)
            Dim numero As Integer
            If Not Integer.TryParse(item.Trim().Trim("'"c).Trim(), Globalization.NumberStyles.Integer, Globalization.CultureInfo.InvariantCulture, numero) Then
                Throw New ArgumentException("Lista de recebimentos inválida.", "recebimento")
            End If
            itens.Add(numero.ToString(Globalization.CultureInfo.InvariantCulture))
        Next

        Return String.Join(",", itens)

    End Function

    ''' <summary>
    ''' Loads the link rows for this company, receipt and entry/exit kind, fixed to TipoRpg_esrp "E"
    ''' and NumContRpg_esrp 1. The object is returned even with zero rows, and
    ''' MontaExcluirVinculoControleFinanceiroRecebePgto checks RowCount before using it.
    ''' </summary>
    Public Function ConsultarVinculoControleFinanceiroEntSaiEmpAplic(ByVal empresa As Integer, _
                                                                     ByVal numRecebimento As Integer, _
                                                                     ByVal EntSai As Comp.Enumeradores.EntradaSaidaControleFinanceiro) As EntSaiEmpAplicRecebePgto

        Dim rs As New EntSaiEmpAplicRecebePgto


        Try

            With rs

                .Where.Empresa_esrp.Value = empresa
                .Where.NumReceb_esrp.Value = numRecebimento
                .Where.TipoRpg_esrp.Value = "E"
                .Where.NumContRpg_esrp.Value = 1
                .Where.EntSai_esrp.Value = EntSai

                .Query.Load(WhereParameter.Conj.And)

            End With

            Return rs

        Catch ex As Exception
            Throw ex
        End Try

    End Function


#End Region

End Class
End Namespace
