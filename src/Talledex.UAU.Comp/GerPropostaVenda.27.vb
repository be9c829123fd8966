' Handles reactivating a sales proposal, the links between sales and proposals, a map of per-index
' flags, and a batch correction of proposal commissions. ReativaProposta and
' CorrigirPropostaComissao each run inside the thread's TransactionMgr: they commit at the end,
' and on any exception they roll back and rethrow. The link methods pair an existence check with a
' delete. The ExisteHist queries look for VendaPropostaVenda rows whose sale or proposal no longer
' exists, and the delete methods and the SQL builder act only when such a row is found.
' InicializaDicionario must create _AtualizaPlanoIdx before flags are added, read or cleared.
Imports System.Data.SqlClient
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.DAL

Imports Talledex.UAU.Interfaces.Servicos.Pessoas
Imports Talledex.UAU.Injector
Imports Talledex.UAU.Dal.Contracts.Vendas

Partial Public Class GerPropostaVenda
    Implements IDisposable

#Region "Métodos de Atributos Públicos de Saída"

#Region "Métodos de Reativação de Propostas"

    ''' <summary>
    ''' Reactivates a proposal. When its status is 2, every proposal found on each of its units is
    ''' cancelled and that unit is marked as taken by a proposal. Then, if items were passed, the
    ''' proposal is set to Confirmada and its reserve term is saved, all in one transaction.
    ''' </summary>
    Public Sub ReativaProposta(ByVal oPropVendaInfo As PropostaVendaInfo, ByVal oPropItens As PropostaItens, ByVal oPropClientes As PropostaClientes, ByVal UsrLogin As String)

        Dim Trans As TransactionMgr 'ok

        Dim Personalizacoes As New GerPersonalizacoes 'ok
        Dim objPropostaItens As New PropostaItens 'ok
        Dim objPropostaVenda As New PropostaVenda 'ok
        Dim objPropostasClientes As New PropostaClientes

        ' Uses the transaction manager bound to the current thread, so the begin, commit and
        ' rollback below all act on that shared manager.
        Trans = DAL.TransactionMgr.ThreadTransactionMgr


        Try
            Trans.BeginTransaction()

            If Not oPropItens Is Nothing Then

                ' Rewinds the caller's item view, because its cursor may already be past the first
                ' row.
                oPropItens.DefaultView.MoveFirst()
                Do While Not oPropItens.DefaultView.EOF
                    Dim iRegItens As PropostaItensInfo = oPropItens.GetInfoData

                    If oPropVendaInfo.Status_pven = 2 Then

                        ' Loads the proposals registered for the same unit, identified by company,
                        ' product and NumPer of the current item and filtered with the proposal
                        ' number and the operand values passed.
                        objPropostaVenda = ConsultarPropostaVendaPorUnidade(iRegItens.Empresa_pit, iRegItens.Prod_pit, iRegItens.NumPer_pit, CType(oPropVendaInfo.NumProp_pven, String), CType(13, DAL.WhereParameter.Operand), "1", DAL.WhereParameter.Operand.Equal)

                        Do While Not objPropostaVenda.DefaultView.EOF

                            ' The cancelling user and time are recorded before the status changes
                            ' to Cancelada, so each cancelled proposal keeps who cancelled it.
                            AlterarUsuarioStatusProposta(GerPropostaVenda.EnumOpcaoUsuarioStatus.UsrCancelamento, objPropostaVenda.NumProp_pven, UsrLogin, Date.Now)

                            AlterarStatusPropostaVenda(GerPropostaVenda.EnumStatusProposta.Cancelada, objPropostaVenda.NumProp_pven)

                            ' Each item of the cancelled proposal has its unit status returned
                            ' through VoltarStatusUnidade, freeing the units that proposal held.
                            objPropostaItens = ConsultarPropostaItens(CType(objPropostaVenda.NumProp_pven, Integer))

                            Do While Not objPropostaItens.DefaultView.EOF

                                Personalizacoes.VoltarStatusUnidade(objPropostaItens.Empresa_pit, objPropostaItens.Prod_pit, objPropostaItens.NumPer_pit, UsrLogin, DateTime.Now, False, True, GerVenda.EnumMensagemStatusUnidade.PropostaVenda)

                                objPropostaItens.DefaultView.MoveNext()

                            Loop

                            objPropostaVenda.DefaultView.MoveNext()

                        Loop

                        ' This runs after the cancellation loop, so that if the cancelled
                        ' proposals shared this unit, its restored status is then overwritten with
                        ' Proposta for the reactivated proposal.
                        Personalizacoes.AlterarStatusUnidade(GerPersonalizacoes.EnumStatusUnidade.Proposta, oPropItens.Empresa_pit, oPropItens.Prod_pit, oPropItens.NumPer_pit, UsrLogin, True, GerVenda.EnumMensagemStatusUnidade.PropostaVenda)
                    End If


                    oPropItens.DefaultView.MoveNext()
                Loop

                ' Status and reserve term are written only when an item set was supplied. A call
                ' with Nothing items skips both, but still reaches the broker release below.
                AlterarStatusPropostaVenda(GerPropostaVenda.EnumStatusProposta.Confirmada, oPropVendaInfo.NumProp_pven)

                AlterarTermoReservaPropostaVenda(oPropVendaInfo.TermoReserva_pven, oPropVendaInfo.NumProp_pven)

            End If

            If oPropVendaInfo.Status_pven = 2 Then
                Dim GerLocatAtendimentoFila As New GerLocalAtendimentoFila
                Dim iRegFilaCorretor As New LocalAtendimentoFilaCorretor
                Dim iRegproposta As PropostaClientesInfo
                If Not objPropostasClientes.DefaultView Is Nothing Then
                    objPropostasClientes.DefaultView.MoveFirst()
                    Do While Not objPropostasClientes.DefaultView.EOF
                        iRegproposta = New PropostaClientesInfo
                        iRegproposta = objPropostasClientes.GetInfoData
                        ' Looks up the seller's stand queue entry for today's date that is marked
                        ' as occupied, for each client row read.
                        iRegFilaCorretor = GerLocatAtendimentoFila.ConsultarLocalAtendimentoFilaCorretorPorCorretorDataProspect(GerLocalAtendimentoFila.EnumOrderFilaCorretor.ChaveStand, GerLocalAtendimentoFila.EnumConsultaStatusStand.Todos, GerLocalAtendimentoFila.EnumConsultaStatusStandFilaCorretor.Ocupado, Date.Now.ToString("dd/MM/yyyy"), oPropVendaInfo.CodPesVendedor_pven, iRegproposta.NumPptCliente_pcli)
                        If iRegFilaCorretor.DefaultView.EOF = False Then
                            Try
                                ' Releases the broker from the queue using the stand number, stand
                                ' date and person code of the found entry. Any error here is
                                ' swallowed, so a failed release does not roll back the
                                ' reactivation.
                                GerLocatAtendimentoFila.LiberarCorretorFila(iRegFilaCorretor.DefaultView.Fields("NumStd_sfc").Value, iRegFilaCorretor.DefaultView.Fields("DataCadStd_sfc").Value, iRegFilaCorretor.DefaultView.Fields("CodPes_sfc").Value, -1)
                            Catch ex As Exception
                            End Try

                        End If
                        objPropostasClientes.DefaultView.MoveNext()
                    Loop
                End If
            End If

            Trans.CommitTransaction()

        Catch ex As Exception
            ' Rolls back everything done since BeginTransaction, then rethrows with the original
            ' stack trace so the caller sees the real failure.
            Trans.RollbackTransaction()
            Throw
        End Try

    End Sub

#End Region

#Region "Métodos de Vendas e Propostas Vendas"

    ''' <summary>
    ''' Returns True as soon as any financial control row for the proposal has EntSai_es = 1. It
    ''' returns False when there are no rows or none has that value.
    ''' </summary>
    Public Function ValidaControleSaida(ByVal numProposta As Integer) As Boolean

        Dim objControleSaida As New EntSaiEmpAplic

        objControleSaida = ConsultarPropostaControleFinanceiro(numProposta)

        If objControleSaida.DefaultView.RecordCount > 0 Then

            objControleSaida.DefaultView.MoveFirst()

            Do While Not objControleSaida.DefaultView.EOF

                If objControleSaida.EntSai_es = 1 Then
                    Return True
                End If

                objControleSaida.DefaultView.MoveNext()

            Loop

        End If

        Return False

    End Function

    ''' <summary>
    ''' Loads every VendaPropostaVenda link row whose proposal number equals numProposta. An empty
    ''' result comes back as an object with no rows, not as Nothing.
    ''' </summary>
    Public Function ConsultarPropostaVendasGeradas(ByVal numProposta As Integer) As VendaPropostaVenda

        Dim oVendasProposta As New VendaPropostaVenda

        Try

            With oVendasProposta
                .Where.NumProposta_vpv.Operator = Talledex.UAU.DAL.WhereParameter.Operand.Equal
                .Where.NumProposta_vpv.Value = numProposta

                .Query.Load("AND")
            End With

            Return oVendasProposta

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Inserts one sale-to-proposal link stamped with the given user and the current time. No check
    ''' is made for an existing link with the same keys.
    ''' </summary>
    Public Sub GravarVendaPropostaVenda(ByVal empresa As Short, ByVal obra As String, ByVal numVenda As Integer, ByVal numProposta As Integer, ByVal usuario As String)

        Dim registro As New VendaPropostaVendaInfo
        Dim repVendaPropostaVenda As New VendaPropostaVenda

        registro.Empresa_vpv = empresa
        registro.Obra_vpv = obra
        registro.NumVenda_vpv = numVenda
        registro.NumProposta_vpv = numProposta
        registro.UsrCad_vpv = usuario
        registro.DataCad_vpv = Date.Now

        repVendaPropostaVenda.Insert(registro)

    End Sub

    ''' <summary>
    ''' Deletes all link rows of the proposal, but only when ExisteHistPropostaComVendaExcluida
    ''' finds at least one link whose sale no longer exists. Otherwise it does nothing.
    ''' </summary>
    Public Sub ExcluirRelacionamentoPropostaVenda(ByVal numProposta As Integer)

        Try

            If ExisteHistPropostaComVendaExcluida(numProposta) Then

                Dim oVendasProposta As New VendaPropostaVenda

                With oVendasProposta
                    .Where.NumProposta_vpv.Operator = Talledex.UAU.DAL.WhereParameter.Operand.Equal
                    .Where.NumProposta_vpv.Value = numProposta

                    .Query.DeleteFromQuery("AND")
                End With

            End If

        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Deletes link rows for the sale only when ExisteHistVendaComPropostaExcluida reports a link
    ''' whose proposal no longer exists.
    ''' </summary>
    Public Sub ExcluirRelacionamentoVendaProposta(ByVal empresa As Short, ByVal obra As String, ByVal numVenda As Integer)

        Try

            If ExisteHistVendaComPropostaExcluida(empresa, obra, numVenda) Then

                Dim oVendasProposta As New VendaPropostaVenda

                With oVendasProposta
                    .Where.NumVenda_vpv.Operator = Talledex.UAU.DAL.WhereParameter.Operand.Equal
                    .Where.NumVenda_vpv.Value = numVenda

                    .Query.DeleteFromQuery("AND")
                End With

            End If

        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Returns True when the proposal has at least one link row pointing to a sale found in neither
    ''' Vendas nor VendasRecebidas.
    ''' </summary>
    Public Function ExisteHistPropostaComVendaExcluida(ByVal numProposta As Integer) As Boolean

        Dim oVendas As New VendaPropostaVenda
        Dim strSQL As Text.StringBuilder = New Text.StringBuilder

        Dim oRs As New UAUADODB.Recordset

        Try

            With strSQL

                .AppendLine("SELECT VendaPropostaVenda.* FROM VendaPropostaVenda ")
                ' The UNION ALL merges open and received sales into one set, so a link counts as
                ' orphaned only when its sale is missing from both tables.
                .AppendLine("LEFT JOIN ( ")
                .AppendLine("            SELECT Empresa_ven AS Empresa, Obra_Ven AS Obra, Num_Ven AS NumVenda FROM Vendas ")
                .AppendLine("            UNION ALL ")
                .AppendLine("            SELECT Empresa_vrec AS Empresa, Obra_VRec AS Obra, Num_VRec AS NumVenda FROM VendasRecebidas ")
                .AppendLine(") AS Vendas")
                .AppendLine("ON VendaPropostaVenda.Empresa_vpv = Vendas.Empresa ")
                .AppendLine("AND VendaPropostaVenda.Obra_vpv = Vendas.Obra ")
                .AppendLine("AND VendaPropostaVenda.NumVenda_vpv = Vendas.NumVenda ")
                ' After the LEFT JOIN, Vendas.NumVenda is NULL exactly when no sale matched. For
                ' example, a link to sale 55 that is in neither table survives this filter and
                ' makes the method return True.
                .AppendLine(String.Format("WHERE VendaPropostaVenda.NumProposta_vpv = {0} AND Vendas.NumVenda IS NULL ", numProposta))

            End With

            If oVendas.ExecuteSql(strSQL.ToString, , UAUADODB.CommandTypeEnum.adCmdText).RecordCount > 0 Then
                Return True
            End If

            Return False

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Returns True when the given sale has a link row whose company, work and proposal number
    ''' match no PropostaVenda row.
    ''' </summary>
    Public Function ExisteHistVendaComPropostaExcluida(ByVal empresa As Short, ByVal obra As String, ByVal numVenda As Integer) As Boolean

        Dim oVendas As New Vendas
        Dim strSQL As Text.StringBuilder = New Text.StringBuilder

        Dim oRs As New UAUADODB.Recordset

        Try

            With strSQL

                .AppendLine("SELECT VendaPropostaVenda.* FROM VendaPropostaVenda ")
                .AppendLine("LEFT JOIN PropostaVenda ")
                .AppendLine("ON VendaPropostaVenda.Empresa_vpv = PropostaVenda.Empresa_pven ")
                .AppendLine("AND VendaPropostaVenda.Obra_vpv = PropostaVenda.Obra_pven ")
                .AppendLine("AND VendaPropostaVenda.NumProposta_vpv = PropostaVenda.NumProp_pven ")

                ' Single quotes in obra are doubled so the value stays inside its SQL string
                ' literal, for example O'B becomes O''B.
                .AppendLine(String.Format("WHERE VendaPropostaVenda.Empresa_vpv = {0} ", empresa) & " AND VendaPropostaVenda.Obra_vpv = '" & Replace(obra, "'", "''") & "' ")
                .AppendLine(String.Format("AND VendaPropostaVenda.NumVenda_vpv = {0} AND PropostaVenda.NumProp_pven IS NULL ", numVenda))

            End With

            If oVendas.ExecuteSql(strSQL.ToString, , UAUADODB.CommandTypeEnum.adCmdText).RecordCount > 0 Then
                Return True
            End If

            Return False

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Returns a DELETE statement for the sale's link rows when a link with a missing proposal
    ''' exists, and an empty string otherwise. Callers must check for the empty result before
    ''' executing it.
    ''' </summary>
    Public Function RetornaSqlDeleteVendaProposta(ByVal intEmpresa As Integer, ByVal strObra As String, ByVal intNumVenda As Integer) As String

        Dim strSQL As New Text.StringBuilder

        strSQL.Append("")
        If ExisteHistVendaComPropostaExcluida(CType(intEmpresa, Short), strObra, intNumVenda) Then

            With strSQL
                .AppendLine("DELETE VendaPropostaVenda")
                .AppendLine("FROM VendaPropostaVenda")
                .AppendLine(String.Format("WHERE Empresa_vpv = {0}", intEmpresa))
                .AppendLine(String.Format("AND Obra_vpv = '{0}'", Replace(strObra, "'", "''")))
                .AppendLine(String.Format("AND NumVenda_vpv = {0}", intNumVenda))
            End With

        End If

        Return strSQL.ToString

    End Function

#End Region

    ''' <summary>
    ''' Adds or replaces the flag for an index, so calling it twice with the same index keeps only
    ''' the last value.
    ''' </summary>
    Public Sub AdicionaPlanoIdx(indice As Integer, blnAtualizaPlanoIdx As Boolean)
        If _AtualizaPlanoIdx.ContainsKey(indice) = False Then
            _AtualizaPlanoIdx.Add(indice, blnAtualizaPlanoIdx)
        Else
            _AtualizaPlanoIdx(indice) = blnAtualizaPlanoIdx
        End If
    End Sub

    Public Function RetornaAtualizaPlanoIdx(indice As Integer) As Double
        ' Encodes the flag as 1 for True, 0 for False and -1 when the index was never added,
        ' returned as a Double. For example, after AdicionaPlanoIdx(3, False), index 3 gives 0 and
        ' index 4 gives -1.
        Return If(_AtualizaPlanoIdx.ContainsKey(indice), CInt(IIf(_AtualizaPlanoIdx(indice), 1, 0)), -1)
    End Function

    Public Sub RemovePlanoIdx()
        ' Empties the existing dictionary in place, unlike InicializaDicionario, which assigns a
        ' new one.
        _AtualizaPlanoIdx.Clear()
    End Sub

    Public Sub InicializaDicionario()
        _AtualizaPlanoIdx = New Dictionary(Of Integer, Boolean)
    End Sub

#End Region

#Region "IDisposable Support"

    ' Esta Sub é adicionada por Visual Basic para implementar bem o padrão descartável.
    Protected Overridable Sub Dispose(disposing As Boolean)
        ' The disposedValue flag makes repeated Dispose calls do nothing. No resources are
        ' released in either branch.
        If Not Me.disposedValue Then
            If disposing Then

            End If

        End If
        Me.disposedValue = True
    End Sub

    ' Esta Sub é adicionada por Visual Basic para implementar bem o padrão descartável.
    Public Sub Dispose() Implements IDisposable.Dispose
        Dispose(True)
    End Sub

#End Region

#Region "Métodos De Correção de Proposta e Comissão"
    ''' <summary>
    ''' Recomputes commissions for every proposal with status 1 or 2 created after the cutoff in the
    ''' query. It trims over-recorded commissions, updates commission values, recomputes direct
    ''' commissions and the proposal total where needed, and writes everything in one transaction.
    ''' </summary>
    Public Sub CorrigirPropostaComissao()
        Dim Trans As TransactionMgr
        Dim objProposta As New PropostaVenda
        Dim lstPropostaVenda As New List(Of PropostaVendaInfo)
        Dim lstpropostaItens As New List(Of PropostaItensInfo)
        Dim lstpropostaItensLinq As New List(Of PropostaItensInfo)
        Dim lstPropostaComissao As New List(Of PropostaComissaoInfo)
        Dim lstPropostaComissaoLinq As New List(Of PropostaComissaoInfo)

        Dim varSql As Object
        Dim strNumProposta As String
        Dim propostaItensValTotalCalculo As Double = 0
        Dim propostaItensValTotal As Double = 0
        Dim propostaValorTotal As Double = 0
        Dim propostaComissaoValComissao As Double = 0
        Dim rPropItens As New PropostaItens
        Dim rPropComissao As New PropostaComissao
        Dim objPropostas As New PropostaVenda
        Dim valorComissaoDir As Object

        Trans = DAL.TransactionMgr.ThreadTransactionMgr

        Try
            '1-	Buscar todas propostas em situação diferente de  0-Cancelada e 5-Reprovada criada a partir de 2019-08-06 
            '2-  Buscar itens de todas Vendas do resultado de 1 
            '3-	Verificar se o valor total calculado é diferente do valor total 
            '4-	Buscar comissões de todas propostas que não possuem
            varSql = "SELECT * " & vbCrLf &
                     "                     FROM PropostaVenda  " & vbCrLf &
                     "                     WHERE  [PropostaVenda].[Status_pven] In (1, 2)  And  [PropostaVenda].[DataCad_pven] > '2019-08-06' " & vbCrLf &
                     "                     ORDER BY [NumProp_pven] ASC"

            lstPropostaVenda = objProposta.ToList(Of PropostaVendaInfo)(CType(varSql, String))
            ' A fresh PropostaVenda instance is used for the item and commission reads, so those
            ' queries run on a different instance from the proposal list query.
            objProposta = New PropostaVenda

            ' Returning here happens before BeginTransaction, so no commit or rollback is needed
            ' when no proposal qualifies.
            If lstPropostaVenda.Count = 0 Then Exit Sub

            ' Builds the IN list from the proposal numbers, for example 101,102,105. Items and
            ' commissions are then loaded in two queries rather than one per proposal.
            strNumProposta = String.Join(",", lstPropostaVenda.Select(Function(x) x.NumProp_pven).ToArray())

            varSql = String.Format("SELECT * FROM PropostaItens WHERE NumProp_pit IN ({0})", strNumProposta)
            lstpropostaItens = objProposta.ToList(Of PropostaItensInfo)(CType(varSql, String))

            varSql = String.Format("SELECT * FROM PropostaComissao WHERE NumProp_pcs IN ({0})", strNumProposta)
            lstPropostaComissao = objProposta.ToList(Of PropostaComissaoInfo)(CType(varSql, String))

            ' The transaction starts only after all reads, so it covers only the changes and the
            ' three Update calls.
            Trans.BeginTransaction()

            For Each propostaVenda In lstPropostaVenda
                '6- Obter valor total calculado, Somar Qtde_pit * PrecoProd_pit * PorcentComissao_pit de todos itens do resultado de 2 

                lstpropostaItensLinq = lstpropostaItens.FindAll(Function(prop) prop.NumProp_pit = propostaVenda.NumProp_pven)
                ' The expected commission per proposal is the sum of quantity times price times
                ' percent over 100. For example, 1 × 200000 × 5 / 100 gives 10000.
                lstpropostaItensLinq.ForEach(Sub(prop) propostaItensValTotalCalculo += (prop.Qtde_pit * prop.PrecoProd_pit * prop.PorcentComissao_pit / 100))
                lstpropostaItensLinq.ForEach(Sub(prop) propostaItensValTotal += (prop.Qtde_pit * prop.PrecoProd_pit))

                ' Commission rows are grouped per proposal by NumProp_pcs, matching how items are
                ' grouped above.
                lstPropostaComissaoLinq = lstPropostaComissao.FindAll(Function(comis) comis.NumProp_pcs = propostaVenda.NumProp_pven)
                'Somar ValComissao_pcs de todos
                lstPropostaComissaoLinq.ForEach(Sub(comis) propostaComissaoValComissao += comis.ValComissao_pcs)


                ' When the recorded commissions exceed the expected value, the excess comes off
                ' the last TipoLanc_pcs 1 row. For example, with an expected 10000, rows 6000 and
                ' 5000, and a last TipoLanc_pcs 1 row of 5000, that row becomes 5000 - (11000 -
                ' 10000) = 4000. If the proposal has no row with TipoLanc_pcs = 1, Last throws
                ' and the whole run rolls back.
                If Math.Round(propostaComissaoValComissao, 6) > Math.Round(propostaItensValTotalCalculo, 6) Then
                    'Buscar comprador, obterValor
                    'Somar ValComissao_pcs de todos menos do comprador
                    propostaValorTotal = lstPropostaComissao.FindAll(Function(comt) comt.NumProp_pcs = propostaVenda.NumProp_pven AndAlso comt.TipoLanc_pcs = 1).Last.ValComissao_pcs
                    'Subtrair  diferença entre propostaItens.ValorTot_pit e a soma comissão
                    'Atribuir a comissão valor da soma comissão - (propostaItens.ValorTot_pit - propostaItensValTotalCalculo)
                    lstPropostaComissaoLinq.FindAll(Function(comt) comt.TipoLanc_pcs = 1).Last.ValComissao_pcs = propostaValorTotal - (propostaComissaoValComissao - propostaItensValTotalCalculo)
                End If

                'Buscar comissões de todas propostas que possuem comissão com o valor 0
                If lstPropostaComissaoLinq.Count > 0 Then
                    ' Every commission row of the proposal goes through
                    ' AtualizaValComissaoCorretor, including a row just adjusted by the excess
                    ' rule.
                    lstPropostaComissaoLinq.ForEach(Sub(cmm) rPropComissao.AtualizaValComissaoCorretor(cmm))
                    ' Direct commission is recomputed only when the proposal has at least one
                    ' commission row with TipoPgto_pcs = 0.
                    If lstPropostaComissaoLinq.Exists(Function(c As PropostaComissaoInfo) c.TipoPgto_pcs = 0) Then
                        valorComissaoDir = 0
                        For Each propI As PropostaItensInfo In lstpropostaItensLinq

                            Dim comissaoCorretorProp As Double = (propI.Qtde_pit * propI.PrecoProd_pit * propI.PorcentComissao_pit) / 100
                            ' Each item's direct commission is its own commission scaled by the
                            ' summed percentages of the TipoPgto_pcs 0 rows, rounded to 2 places.
                            ' For example, 10000 × (40 + 20) / 100 gives 6000.
                            valorComissaoDir = Math.Round((comissaoCorretorProp * lstPropostaComissaoLinq.FindAll(Function(c As PropostaComissaoInfo) c.TipoPgto_pcs = 0).Sum(Function(porcentagem) porcentagem.PorcComissao_pcs)) / 100, 2)
                            propI.ValComissaoDir_pit = CDbl(valorComissaoDir)
                        Next
                        ' The proposal total becomes the gross item value minus all direct
                        ' commissions. For example, 200000 − 6000 gives 194000.
                        propostaVenda.ValorTot_pven = propostaItensValTotal - lstpropostaItensLinq.Sum(Function(s As PropostaItensInfo) s.ValComissaoDir_pit)
                    End If
                    'ATUALIZANDO OS VALORES DE CORRETOR QUE ESTÃO ZERADOS 
                    lstpropostaItensLinq.ForEach(Sub(prp2) rPropItens.AtualizaValComissaoCPF(prp2))
                    'UPDATE DO VALOR COMPLETO DA PROPOSTA
                    objPropostas.AddNew(propostaVenda)
                End If

                ' The accumulators are reset because the ForEach lambdas add into them. Without
                ' the reset, the next proposal's sums would include this one's.
                propostaItensValTotal = 0
                propostaItensValTotalCalculo = 0
                propostaComissaoValComissao = 0
            Next
            ' The three Update calls run once after the loop, so all changed proposals, items and
            ' commissions are saved together in the one transaction.
            objPropostas.Update(False)
            rPropItens.Update(False)
            rPropComissao.Update(False)
            Trans.CommitTransaction()

        Catch ex As Exception
            ' Any failure, including Last finding no TipoLanc_pcs 1 row, undoes every change of
            ' the run before the exception is rethrown.
            Trans.RollbackTransaction()
            Throw
        End Try

    End Sub
#End Region

End Class
