' Records and removes commission advances, and reads proposal and sale commission installment data
' and commission control rows. GravarAdiantamentoComissao opens the thread's transaction, draws a
' free advance number from ObtenhaNumeroNovoAdiantamento, fills an AdiantamentoComissaoInfo and
' inserts it. ExcluirAdiantamentoComissao works on the same kind of advance inside one
' transaction. It first sets Status_ctrc to 1 on the linked ControleComissao rows, then deletes
' the VinculoAdiantamentoComissao link rows, then deletes the advances. The first two steps find
' their rows through a join to AdiantamentoComissao, so that table has to be cleared last. Raw SQL
' is built by concatenation, with every string value's single quotes doubled, while the other
' lookups use the repositories' Where filters and joins.
Imports Talledex.UAU.Api.Client.Core
Imports Talledex.UAU.Dal.Contracts
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Repositorio


Partial Public Class GerComissao

#Region "Métodos Públicos"

#Region "Comissão Adiantamento"

#Region "Gravar Adiantamento Comissao"
    ''' <summary>
    ''' Runs in one transaction, so a failure while getting the number or inserting leaves no
    ''' advance row behind. Returns True on success; any error is rolled back and thrown again to
    ''' the caller.
    ''' </summary>
    Public Function GravarAdiantamentoComissao(ByVal Empresa As Int16, ByVal Obra As String, ByVal NumProcPar As Int32, _
                                               ByVal CodPessoa As Integer, ByVal Valor As Double, ByVal ValorRes As Double, _
                                               ByVal Data As Date, ByVal Usuario As String, ByVal DataCad As Date, _
                                               ByVal NumVenda As Integer) As Boolean

        Dim rep As New Repositorio.AdiantamentoComissao
        Dim info As New Repositorio.AdiantamentoComissaoInfo
        Dim gercontrol As New GerNumControl
        Dim Transaction As TransactionMgr = TransactionMgr.ThreadTransactionMgr()
        Dim numAdiantamento As Integer = 0

        Try

            '============================================================
            ' Este procedimento é utlizado para gerar o adiantamento da
            ' comissão.
            '============================================================
            Transaction.BeginTransaction()

            ' The number is taken inside the open transaction, before the entity is filled,
            ' because it becomes Num_adc, the key that ObtenhaNumeroNovoAdiantamento checks for.
            numAdiantamento = Me.ObtenhaNumeroNovoAdiantamento()

            Dim BusinessEntity As Repositorio.AdiantamentoComissaoInfo = info
            With BusinessEntity
                .Num_adc = numAdiantamento
                .EmpresaProcPar_adc = Empresa
                ' Obra is stored with surrounding spaces trimmed.
                .ObraProcParc_adc = Trim(Obra)
                ' A process number of zero or less leaves NumProcPar_adc unassigned on the entity.
                ' The delete methods pick advances by NumVen_adc when a sale number is given and
                ' by NumProcPar_adc otherwise.
                If (NumProcPar > 0) Then
                    .NumProcPar_adc = NumProcPar
                End If
                .CodPes_adc = CodPessoa
                .Valor_adc = Valor
                .ValorRes_adc = ValorRes
                .Data_adc = Data
                .UsrCad_adc = Usuario
                .DataCad_adc = DataCad
                ' Likewise, NumVen_adc is only set for a positive sale number.
                If NumVenda > 0 Then
                    .NumVen_adc = NumVenda
                End If
            End With


            ' The insert goes through the _AdiantamentoComissao base type and uses the connection
            ' of the transaction opened above.
            DirectCast(rep, Repositorio._AdiantamentoComissao).Insert(info)

            '=====================================================
            '  Encerrar a Transação
            '=====================================================
            Transaction.CommitTransaction()
            Return True

        Catch ex As Exception
            ' Undoes the number-generation and insert work before the exception is passed on.
            Transaction.RollbackTransaction()
            Throw ex
        End Try


    End Function

#End Region

#Region "Obtenha Numero Novo Adiantamento"

    ''' <summary>
    ''' Asks GeraNumControl for the next "AdiantamentoComissao" number and accepts it only if it is
    ''' positive and no AdiantamentoComissao row has it as primary key. Otherwise it calls itself
    ''' for another number, so it returns only once the generator yields a free positive key.
    ''' </summary>
    Public Function ObtenhaNumeroNovoAdiantamento() As Integer

        Dim gerNumControl As New GerNumControl
        Dim rep As New Repositorio.AdiantamentoComissao

        Dim chave As Integer

        Try
            chave = CInt(gerNumControl.GeraNumControl("AdiantamentoComissao", 0))

            CType(rep, Repositorio._AdiantamentoComissao).LoadByPrimaryKey(chave)
            ' Worked cases: a key of 0 triggers another call, and so does 12 if row 12 already
            ' exists (RowCount 1). A key of 13 with no row loaded (RowCount 0) is returned.
            If chave > 0 AndAlso rep.RowCount <= 0 Then
                Return chave
            Else
                Return ObtenhaNumeroNovoAdiantamento()
            End If
        Catch ex As Exception
            Throw
        End Try

    End Function

#End Region

#Region "ExcluirAdiantamentoComissao"

    ''' <summary>
    ''' Exclui um adiantamento de comissao
    ''' </summary>
    ''' <param name="Empresa"></param>
    ''' <param name="Obra"></param>
    ''' <param name="NumVenda">OBS: O numero da venda pode não ser informado, nesse caso utiliza o numero do processo</param>
    ''' <param name="NumAdiantamento"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function ExcluirAdiantamentoComissao(ByVal Empresa As Int16, _
                                        ByVal Obra As String, _
                                        ByVal NumVenda As Integer, _
                                        ByVal NumeroProc As Integer, _
                                        ByVal NumAdiantamento As Integer) As Boolean

        ' Uses the per-thread transaction manager, so the three helper calls below share one
        ' transaction.
        Dim Transaction As TransactionMgr = TransactionMgr.ThreadTransactionMgr()

        Dim objtran = Transaction


        Try
            ' The order matters. Liberar and DeletaVinculo both find their rows by joining to
            ' AdiantamentoComissao, so deleting the advances first would leave their commissions
            ' unreleased and their links in place. All three helpers get the same filter
            ' arguments, so they act on the same set of advances.
            objtran.BeginTransaction()

            ' colocar as comissões do adiantamento vinculadas novamente disponíveis para utilização
            LiberarComissaoAdiantamento(Empresa, Obra, NumVenda, NumeroProc, NumAdiantamento)

            ' excluir as vinculações do adiantamento com as comissões
            DeletaVinculoAdiantamentoComissao(Empresa, Obra, NumVenda, NumeroProc, NumAdiantamento)

            ' excluir os adiantamentos
            DeletaAdiantamentoComissao(Empresa, Obra, NumVenda, NumeroProc, NumAdiantamento)

            ' Commits only after all three steps have succeeded; any exception rolls back all of
            ' them.
            objtran.CommitTransaction()

            Return True
        Catch ex As Exception
            objtran.RollbackTransaction()
            Throw ex
        End Try

    End Function

#Region "LiberarComissaoAdiantamento"

    ''' <summary>
    ''' Coloca as comissões vinculadas a um adiantamento de comissão disponíveis para utilização.
    ''' </summary>
    ''' <param name="Empresa"></param>
    ''' <param name="Obra"></param>
    ''' <param name="NumVenda">OBS: O numero da venda pode não ser informado, nesse caso utiliza o numero do processo</param>
    ''' <param name="NumAdiantamento"></param>
    ''' <remarks></remarks>
    Private Sub LiberarComissaoAdiantamento(ByVal Empresa As Int16, _
                                            ByVal Obra As String, _
                                            ByVal NumVenda As Integer, _
                                            ByVal NumeroProc As Integer, _
                                            ByVal NumAdiantamento As Integer)

        ' Selects every ControleComissao row linked to the chosen advances, then resets each one
        ' by calling AlterarControleComissao once per row.
        Dim repVinculoAdiantamentoComissao As Repositorio.ControleComissao
        Dim rs As UAUADODB.Recordset
        Dim cmd As String

        Try
            repVinculoAdiantamentoComissao = New Repositorio.ControleComissao

            ' The link table is matched to ControleComissao on all five key columns (sale,
            ' commission number, company, person, obra) and to the advance by NumAdc_vac. The
            ' advance is filtered by company and obra, with Obra's quotes doubled.
            cmd = " SELECT Empresa_ctrc, CodPes_ctrc, Obra_ctrc, NumVend_ctrc, NumComissao_ctrc" & _
                  " FROM VinculoAdiantamentoComissao" & _
                  " INNER JOIN ControleComissao" & _
                  "    ON ControleComissao.NumVend_ctrc = VinculoAdiantamentoComissao.NumVendCrtc_vac " & _
                  "    AND ControleComissao.NumComissao_ctrc = VinculoAdiantamentoComissao.NumComissaoCtrc_vac " & _
                  "    AND ControleComissao.Empresa_ctrc = VinculoAdiantamentoComissao.EmpresaCrtc_vac " & _
                  "    AND ControleComissao.CodPes_ctrc = VinculoAdiantamentoComissao.CodPesCrtc_vac " & _
                  "    AND ControleComissao.Obra_ctrc = VinculoAdiantamentoComissao.ObraCrtc_vac" & _
                  " INNER JOIN AdiantamentoComissao" & _
                  "    ON Num_adc = NumAdc_vac" & _
                  " WHERE EmpresaProcPar_adc = " & CStr(Empresa) & _
                  " AND ObraProcParc_adc = '" & Replace(Obra, "'", "''") & "'"
            ' With a positive NumVenda, only the given advance of that sale is matched. Otherwise
            ' NumAdiantamento is ignored and every advance of process NumeroProc in that company
            ' and obra is covered; for example, NumVenda 0 and NumeroProc 7 releases all advances
            ' with NumProcPar_adc = 7.
            If NumVenda > 0 Then
                cmd += " AND NumVen_adc = " & NumVenda & _
                " AND Num_adc = " & NumAdiantamento
            Else
                cmd += " AND NumProcPar_adc = " & NumeroProc
            End If

            rs = New UAUADODB.Recordset()
            ' The recordset returned by LoadSqlRecordset replaces the one created on the line
            ' above and is walked row by row below.
            rs = CType(repVinculoAdiantamentoComissao, BusinessEntity).LoadSqlRecordset(cmd, Nothing, UAUADODB.CommandTypeEnum.adCmdStoredProc)

            ' Each row causes a separate UPDATE. CodPes_ctrc is converted to String because
            ' AlterarControleComissao quotes the person code in its SQL.
            While rs.EOF = False
                ' alterando os itens da comissão deletados para 1 para permitir que estao
                ' disponiveis para utilização
                AlterarControleComissao(CShort(rs.Fields("Empresa_ctrc").Value), CStr(rs.Fields("Obra_ctrc").Value), CStr(rs.Fields("CodPes_ctrc").Value), CInt(rs.Fields("NumVend_ctrc").Value), CInt(rs.Fields("NumComissao_ctrc").Value))

                ' Advancing the cursor is what ends the loop; without it the same row would be
                ' updated forever.
                rs.MoveNext()
            End While

        Catch ex As Exception
            Throw ex
        End Try

    End Sub

#End Region

#Region "AlterarControleComissao"

    ''' <summary>
    ''' Sets Status_ctrc to the fixed value 1 on the one ControleComissao row identified by company,
    ''' person, obra, sale and commission number. Rows with Status_ctrc 1 no longer match
    ''' ConsultarComissoesNaoLiberadaPagtoIndireto, which selects status 0.
    ''' </summary>
    Public Sub AlterarControleComissao(ByVal Empresa As Int16, ByVal Obra As String, _
                                           ByVal CodPessoa As String, ByVal NumVenda As Integer, _
                                           ByVal NumComissao As Integer)

        Dim repComissaoVenda As Repositorio.ControleComissao
        Dim cmd As String

        Try
            repComissaoVenda = New Repositorio.ControleComissao

            ' String keys are quoted with embedded quotes doubled, and numeric keys are
            ' concatenated as they are. Executed as plain text, inside whatever transaction the
            ' caller has open.
            cmd = "UPDATE ControleComissao" & _
                  " SET Status_ctrc = " & 1 & _
                  " Where Empresa_ctrc = " & Empresa & _
                  " AND CodPes_ctrc = '" & Replace(CodPessoa, "'", "''") & "'" & _
                  " AND Obra_ctrc = '" & Replace(Obra, "'", "''") & "'" & _
                  " AND NumVend_ctrc = " & NumVenda & _
                  " AND NumComissao_ctrc = " & NumComissao
            DirectCast(repComissaoVenda, BusinessEntity).ExecuteSql(cmd, Nothing, UAUADODB.CommandTypeEnum.adCmdText, 0)
        Catch ex As Exception
            Throw ex
        End Try

    End Sub

#End Region

#Region "AlterarStatusControleComissao"
    ''' <summary>
    ''' Same five-key UPDATE as AlterarControleComissao, but the caller picks the status from
    ''' StatusComissao, and the &amp; operator puts it into the SQL text.
    ''' </summary>
    Public Sub AlterarStatusControleComissao(ByVal Empresa As Int16, ByVal Obra As String, _
                                             ByVal CodPessoa As String, ByVal NumVenda As Integer, _
                                             ByVal NumComissao As Integer, _
                                             ByVal status As StatusComissao)

        Dim repComissaoVenda As Repositorio.ControleComissao
        Dim cmd As String

        Try
            repComissaoVenda = New Repositorio.ControleComissao
            cmd = "UPDATE ControleComissao" & _
            " SET Status_ctrc = " & status & _
            " Where Empresa_ctrc = " & Empresa & _
            " AND CodPes_ctrc = '" & Replace(CodPessoa, "'", "''") & "'" & _
            " AND Obra_ctrc = '" & Replace(Obra, "'", "''") & "'" & _
            " AND NumVend_ctrc = " & NumVenda & _
            " AND NumComissao_ctrc = " & NumComissao

            DirectCast(repComissaoVenda, BusinessEntity).ExecuteSql(cmd, Nothing, UAUADODB.CommandTypeEnum.adCmdText, 0)
        Catch ex As Exception
            Throw ex
        End Try

    End Sub
#End Region

#Region "DeletaVinculoAdiantamentoComissao"

    ''' <summary>
    ''' Deletes the VinculoAdiantamentoComissao rows of the selected advances by joining each link
    ''' to its advance by advance number. It must run while the advance rows still exist, because
    ''' the join is the only way it finds the links.
    ''' </summary>
    Private Sub DeletaVinculoAdiantamentoComissao(ByVal Empresa As Int16, _
                                            ByVal Obra As String, _
                                            ByVal NumVenda As Integer, _
                                            ByVal NumeroProc As Integer, _
                                            ByVal NumAdiantamento As Integer)

        Dim cmd As String
        Try

            cmd = "DELETE VinculoAdiantamentoComissao FROM VinculoAdiantamentoComissao " & _
                  " INNER JOIN AdiantamentoComissao ON VinculoAdiantamentoComissao.NumAdc_vac = AdiantamentoComissao.Num_adc " & _
                  "WHERE " & _
                 " EmpresaProcPar_adc = " & CStr(Empresa) & _
                  " AND ObraProcParc_adc = '" & Replace(Obra, "'", "''") & "'"
            ' Same sale or process choice as in LiberarComissaoAdiantamento: a positive sale
            ' number narrows to one advance, otherwise every advance of the process is matched.
            If NumVenda > 0 Then
                cmd += " AND NumVen_adc = " & NumVenda & _
                " AND Num_adc = " & NumAdiantamento
            Else
                cmd += " AND NumProcPar_adc = " & NumeroProc
            End If
            DirectCast(New Repositorio.VinculoAdiantamentoComissao, BusinessEntity).ExecuteSql(cmd, Nothing, UAUADODB.CommandTypeEnum.adCmdText, 0)

        Catch ex As Exception
            Throw ex
        End Try

    End Sub

#End Region

#Region "DeletaAdiantamentoComissao"

    ''' <summary>
    ''' Deletes the advance rows themselves, using the same company, obra and sale-or-process filter
    ''' as the two previous steps, so all three act on the same advances.
    ''' </summary>
    Private Sub DeletaAdiantamentoComissao(ByVal Empresa As Int16, _
                                           ByVal Obra As String, _
                                           ByVal NumVenda As Integer, _
                                           ByVal NumeroProc As Integer, _
                                           ByVal NumAdiantamento As Integer)

        Dim cmd As String

        Try

            cmd = "DELETE FROM AdiantamentoComissao " & _
                  "WHERE " & _
                    " EmpresaProcPar_adc = " & CStr(Empresa) & _
                  " AND ObraProcParc_adc = '" & Replace(Obra, "'", "''") & "'"

            ' With no sale number the process filter applies and NumAdiantamento plays no part, so
            ' every advance of that process is removed.
            If NumVenda > 0 Then
                cmd += " AND NumVen_adc = " & NumVenda & _
                " AND Num_adc = " & NumAdiantamento
            Else
                cmd += " AND NumProcPar_adc = " & NumeroProc
            End If

            DirectCast(New Repositorio.AdiantamentoComissao, BusinessEntity).ExecuteSql(cmd, Nothing, UAUADODB.CommandTypeEnum.adCmdText, 0)

        Catch ex As Exception
            Throw ex
        End Try

    End Sub

#End Region

#End Region

#Region "Proposta Comissao Parcelamento"

#Region "Gravar Proposta Comissao Parcelamento"

    ''' <summary>
    ''' Inserts the given proposal installment row as it arrives. This method opens no transaction
    ''' of its own.
    ''' </summary>
    Public Sub GravarPropComisParc(Info As PropostaComissaoParcelamentoInfo)
        Dim rep As PropostaComissaoParcelamento

        Try

            rep = New PropostaComissaoParcelamento
            DirectCast(rep, _PropostaComissaoParcelamento).Insert(Info)

        Catch ex As Exception
            Throw
        End Try

    End Sub
#End Region

#Region "Consultar Proposta Comissao Parcelamento"
    ''' <summary>
    ''' Loads every PropostaComissaoParcelamento row of the given proposal number and returns the
    ''' repository itself as the result collection; an empty result is an empty repository, not
    ''' Nothing.
    ''' </summary>
    Public Function ConsultarPropComisParc(numProposta As Integer) As PropostaComissaoParcelamento
        Dim rep As PropostaComissaoParcelamento

        Try

            rep = New PropostaComissaoParcelamento

            CType(rep, _PropostaComissaoParcelamento).Where.NumProp_pcp.Operator = WhereParameter.Operand.Equal
            CType(rep, _PropostaComissaoParcelamento).Where.NumProp_pcp.Value = numProposta
            ' "AND" combines all Where parameters that have been set; here there is only the
            ' proposal number.
            rep.Query.Load("AND")

            Return rep
        Catch ex As Exception
            Throw
        End Try

    End Function

#End Region

#Region "Consultar Por Proposta Comissao Parcelamento"
    ''' <summary>
    ''' Reads a proposal's installment split shaped like sale commission installments. Each selected
    ''' column is aliased to a *_cop name, and those names include every column that
    ''' ConsultarComissaoParcelamento selects from ComissaoParcelamento.
    ''' </summary>
    Public Function ConsultarPorcPropComisParc(numProposta As Integer) As PropostaComissaoParcelamento
        Dim rep As PropostaComissaoParcelamento

        Dim repProComissao As PropostaComissao
        Dim repPropVenda As PropostaVenda

        Try

            rep = New PropostaComissaoParcelamento

            repProComissao = New PropostaComissao
            repPropVenda = New PropostaVenda

            rep.Query.AddResultColumn("Empresa_pven", "Empresa_cop")
            rep.Query.AddResultColumn("Obra_pven", "Obra_cop")
            rep.Query.AddResultColumn("CodHrq_pven", "CodHrq_cop")
            rep.Query.AddResultColumn("NumComissao_pven", "NumCom_cop")
            rep.Query.AddResultColumn("Num_pcs", "Num_cop")
            rep.Query.AddResultColumn("CodCad_pcs", "CodCargo_cop")
            rep.Query.AddResultColumn("ParteHierarquia_pcs", "ParteHierarquia_cop")
            rep.Query.AddResultColumn("NumParcel_pcp", "NumParcel_cop")
            rep.Query.AddResultColumn("PorcentRec_pcp", "PorcentRec_cop")
            rep.Query.AddResultColumn("PorcentParcCom_pcp", "PorcentParcCom_cop")
            rep.Query.AddResultColumn("FormaLiberacao_pcp", "FormaLiberacao_cop")
            rep.Query.AddResultColumn("NumParcelaProposta_pcp", "NumParcelaVenda_cop")
            rep.Query.AddResultColumn("TipoPar_pcp", "TipoPar_cop")
            rep.Query.AddResultColumn("CodigoStatusEscritura_pcp", "CodStatusEscritura_cop")
            rep.Query.AddResultColumn("ParcelamentoAut_pcp", "ParcelamentoAut_cop")


            ' forçar o primeiro integrante a ficar vazio
            rep.Query.AddResultExpression("0 AS CodPrimeiroIntegrante_cop")

            ' Each installment is joined to its PropostaComissao line by proposal number and
            ' Num_pcs = NumPcs_pcp. An installment with no matching line is dropped by the inner
            ' join.
            rep.Joins.Add("PropostaComissao", JoinParameter.enumJoinType.InnerJoin)
            rep.Joins("PropostaComissao").NumProp_pcp.JoinColumn = "NumProp_pcs"
            rep.Joins("PropostaComissao").NumPcs_pcp.JoinColumn = "Num_pcs"

            ' PropostaVenda is joined by proposal number alone and supplies company, obra,
            ' hierarchy and commission number.
            rep.Joins.Add("PropostaVenda", JoinParameter.enumJoinType.InnerJoin)
            rep.Joins("PropostaVenda").NumProp_pcp.JoinColumn = "NumProp_pven"

            rep.Where.NumProp_pcp.Operator = WhereParameter.Operand.Equal
            rep.Where.NumProp_pcp.Value = numProposta

            ' Rows come ordered by cargo code, then by installment number within each cargo.
            rep.Query.AddOrderBy("CodCad_pcs", WhereParameter.Dir.ASC)
            rep.Query.AddOrderBy("NumParcel_pcp", WhereParameter.Dir.ASC)

            rep.Query.Load("AND")

            Return rep
        Catch ex As Exception
            Throw
        End Try

    End Function

#End Region

#End Region

#Region "Consultar Comissão Parcelamento"

    ''' <summary>
    ''' Esta função é utilizada para consultar array de dados da ComissaoParcelamento por empresa, obra e numComissao
    ''' </summary>
    ''' <param name="empresa"></param>
    ''' <param name="obra"></param>
    ''' <param name="numComiss"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function ConsultarComissaoParcelamento(empresa As Integer, obra As String, numComiss As Integer) As ComissaoParcelamento
        ' Returns the installments of commission numComiss, but only if that commission is linked
        ' through ComissaoObra to the given obra and company; otherwise the repository loads no
        ' rows. Obra is quote-escaped, and the two integers are formatted into the text directly.
        Try
            Dim repComissaoParc As ComissaoParcelamento = New ComissaoParcelamento
            Dim cmd As String
            cmd = String.Format("SELECT cp.CodCargo_cop, cp.CodHrq_cop, cp.PorcentRec_cop, cp.NumParcel_cop,
                           cp.PorcentParcCom_cop, cp.NumCom_cop, cp.NumParcelaVenda_cop, cp.FormaLiberacao_cop,
                           cp.CodPrimeiroIntegrante_cop, cp.CodStatusEscritura_cop, cp.TipoPar_cop
                    FROM   ComissaoParcelamento     AS cp
                           INNER JOIN ComissaoObra  AS co
                                ON  cp.NumCom_cop = co.NumCom_cob
                    WHERE  co.Obra_cob = '{0}' AND co.Empresa_cob = {1} AND cp.NumCom_cop = {2} ", Replace(obra, "'", "''"), empresa, numComiss)
            repComissaoParc.LoadFromSqlRepository(cmd, Nothing)
            Return repComissaoParc
        Catch ex As Exception
            Throw
        End Try
    End Function

#End Region

#Region "Consultar Comissão Parcelamento Por Cargo"
    ''' <summary>
    ''' Returns a raw Recordset, not an entity, of the installments of one commission for one cargo
    ''' code and first-member code.
    ''' </summary>
    Public Function ConsultarComissaoParcelamentoPorCargo(numeroComissao As Integer, codPrimeiroIntegrante As Integer, codigoCargo As String) As UAUADODB.Recordset

        Try
            Dim repComissaoParc As ComissaoParcelamento = New ComissaoParcelamento
            Dim RsComissaoCargo As New UAUADODB.Recordset
            Dim cmd As String
            ' The inner join to ComissaoDistribuicao keeps only installments that have a
            ' distribution row with the same commission, hierarchy, cargo and first member. The
            ' left joins add the escritura-status and parcel-type descriptions, which come back
            ' null when no matching row exists.
            cmd = String.Format("SELECT 
	                CodCargo_cop,
                    CodHrq_cop,
                    PorcentRec_cop,
                    NumParcel_cop,
                    PorcentParcCom_cop,
                    NumCom_cop,
                    NumParcelaVenda_cop,
                    FormaLiberacao_cop,
                    CodPrimeiroIntegrante_cop,
                    CodStatusEscritura_cop,
	                StatusEscritura.Desc_ste,
                    TipoPar_cop,
	                Parcelas.Descricao_par
                FROM Comissao                  
                INNER JOIN ComissaoParcelamento ON ComissaoParcelamento.NumCom_cop = Comissao.Num_com
                INNER JOIN ComissaoDistribuicao ON ComissaoDistribuicao.NumCom_cob = ComissaoParcelamento.NumCom_cop AND ComissaoDistribuicao.CodHrq_cob = ComissaoParcelamento.CodHrq_cop 
	                AND ComissaoDistribuicao.CodCargo_cob = ComissaoParcelamento.CodCargo_cop AND ComissaoDistribuicao.CodPrimeiroIntegrante_cob = ComissaoParcelamento.CodPrimeiroIntegrante_cop
                LEFT JOIN StatusEscritura ON StatusEscritura.Codigo_ste = ComissaoParcelamento.CodStatusEscritura_cop
                LEFT JOIN Parcelas ON Parcelas.Tipo_par = ComissaoParcelamento.TipoPar_cop
                WHERE
                  ComissaoParcelamento.CodCargo_cop = '{0}' 
                  AND ComissaoParcelamento.CodPrimeiroIntegrante_cop = {1}
                  AND ComissaoParcelamento.NumCom_cop = {2}  ", Replace(codigoCargo, "'", "''"), codPrimeiroIntegrante, numeroComissao)

            Return repComissaoParc.LoadSqlRecordset(cmd, Nothing, UAUADODB.CommandTypeEnum.adCmdStoredProc)

        Catch ex As Exception
            Throw
        End Try

    End Function
#End Region

#Region "Consultar ControleComissao não liberada para pagto no indireto"

    ''' <summary>
    ''' Loads the ControleComissao rows of one company, obra and sale that have PgtoDireto_ctrc = 1,
    ''' a nonzero PorcentVenda_ctrc and Status_ctrc = 0. Status 0 excludes rows already set to 1 by
    ''' AlterarControleComissao.
    ''' </summary>
    Public Function ConsultarComissoesNaoLiberadaPagtoIndireto(Empresa_ctrc As Int16, _
                                 Obra_ctrc As String, _
                                 NumVend_ctrc As Integer) As ControleComissao

        Try

            Dim repControleComissao As New ControleComissao

            CType(repControleComissao, _ControleComissao).Where.Empresa_ctrc.Value = Empresa_ctrc
            CType(repControleComissao, _ControleComissao).Where.Obra_ctrc.Value = Obra_ctrc
            CType(repControleComissao, _ControleComissao).Where.NumVend_ctrc.Value = NumVend_ctrc

            CType(repControleComissao, _ControleComissao).Where.PgtoDireto_ctrc.Value = 1
            ' Only this field has its operator set to Different, so rows with a sale percentage of
            ' exactly 0 are excluded.
            CType(repControleComissao, _ControleComissao).Where.PorcentVenda_ctrc.Operator = WhereParameter.Operand.Different
            CType(repControleComissao, _ControleComissao).Where.PorcentVenda_ctrc.Value = 0
            CType(repControleComissao, _ControleComissao).Where.Status_ctrc.Value = 0
            ' "AND" requires every filter set above to hold at the same time.
            repControleComissao.Query.Load("AND")

            Return repControleComissao

        Catch ex As Exception
            Throw ex
        End Try

    End Function
#End Region

#End Region

#End Region

End Class
