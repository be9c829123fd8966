' Records a snapshot of a sale installment for real-estate financial management, then adjusts the
' sale's receivables to match. PreencherParcelaCriadaGestaoFinImob builds the created-installment
' record from a sale and one of its installments. GravarGestaoFinImob inserts that record and
' links the open and received installments to it, using IDs read back through the two RetornoMaxId
' functions. It attaches the index plans found by BuscarPlanoIdxParcelaEmAberto, then deletes or
' reduces one matching ContasReceber installment. Each ID lookup must run right after the insert
' whose ID it reads, and every string value put into SQL text has its single quotes doubled.
Option Strict Off
Option Explicit On

Imports Talledex.UAU.Comp.MetodosGerais
Imports Talledex.UAU.DAL
Imports System.Text
Imports System.Data.SqlClient
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.Dal.Interfaces
Imports Talledex.UAU.Injector
Imports Talledex.UAU.Vendas.ObjetosDeNegocio.Venda
Imports UAUADODB

Namespace Gerenciadores
Partial Public Class GerGestaoFinImob

#Region "Métodos Privados"

    ''' <summary>
    ''' Writes the created installment, its open installments with their index plans, and its
    ''' received installments, in that order, so each child row can take the ID of the parent
    ''' inserted just before it. It ends by changing ContasReceber for the sale: on a paid-off
    ''' financing it deletes one installment, otherwise it subtracts the principal from one
    ''' installment.
    ''' </summary>
    Private Sub GravarGestaoFinImob(ByVal oParcelaCriada As GestaoFinImobParcelaCriadaInfo, ByVal listaParcelaEmAberto As List(Of GestaoFinImobParcelaCriadaEmAbertoInfo), ByVal listaParcelaRecebida As List(Of GestaoFinImobParcelaRecebidaInfo))

        Dim ObjParcelaCriada As New GestaoFinImobParcelaCriada
        Dim ObjParcelaCriadaEmAberto As New GestaoFinImobParcelaCriadaEmAberto
        Dim ObjParcelaCriadaRecebido As New GestaoFinImobParcelaRecebida
        Dim ObjPlanoIdxParcelaEmAberto As New GestaoFinImobParcelaCriadaPlanIdx

        Dim IDParcelaCriada As Integer = 1
        Dim ObjInsert As New System.Text.StringBuilder
        Dim NovoValor As Double = 0
        Dim ValorPago As Double = 0
        ' Captured before any insert, because it decides between the DELETE and the UPDATE branch
        ' at the end.
        Dim financiamentoQuitadoAnteriormente As Boolean = False

        'Armazena o Valor Dá Parcela
        NovoValor = oParcelaCriada.ValorPrincipal_gfpc

        If oParcelaCriada.FinanciamentoQuitado_gfpc = 1 Then
            financiamentoQuitadoAnteriormente = True
        End If

        ObjParcelaCriada.Insert(oParcelaCriada)

        '<<<<<<<<<< Grava a Parcela Criada >>>>>>>>>>

        IDParcelaCriada = RetornoMaxIdGestaoFinImobParcelaCriada()

        ' Every open installment is stamped with the parent ID before its own insert, and it must
        ' be inserted before its index plans are looked up and linked.
        For Each oParcEmAberto In listaParcelaEmAberto
            oParcEmAberto.IDParcelaCriada_gfea = IDParcelaCriada
            ObjParcelaCriadaEmAberto.Insert(oParcEmAberto)

            ' <<<<<<<<<< Busca Plano Idx da Parcela em Aberto  >>>>>>>>>>

            Dim listaGestaoFinImobParcelaCriadaPlanIdxInfo As New List(Of GestaoFinImobParcelaCriadaPlanIdxInfo)
            ' The lookup uses the open installment's key against ContasReceber, not the row just
            ' inserted; the list is empty when no receivable matches.
            listaGestaoFinImobParcelaCriadaPlanIdxInfo = BuscarPlanoIdxParcelaEmAberto(oParcEmAberto)

            '<<<<<<<<<< Grava parcela Plano Idx >>>>>>>>>>
            For Each oPlanIdx In listaGestaoFinImobParcelaCriadaPlanIdxInfo
                ' Re-read for each plan item, and it returns the ID of the open installment
                ' inserted just above, so all plans of one open installment share the same parent
                ' ID.
                oPlanIdx.IDParcelaEmAberto_gfidx = RetornoMaxIdGestaoFinImobParcelaCriadaEmAberto()
                ObjPlanoIdxParcelaEmAberto.Insert(oPlanIdx)
            Next

        Next

        ' Received installments link only to the created installment; they have no index plans.
        For Each oParcRec In listaParcelaRecebida
            oParcRec.IDParcelaCriada_gfrec = IDParcelaCriada
            ObjParcelaCriadaRecebido.Insert(oParcRec)
        Next

        '<<<<<<<<<<< Atualiza ContasReceber >>>>>>>>>>>>>>

        ValorPago = NovoValor

        Dim ObjContasReceber As New ContasReceber

        Dim sql As String


        ObjInsert.Clear()


        ' When the contract was paid off, the receivable is removed instead of reduced.
        If financiamentoQuitadoAnteriormente Then

            ObjInsert.AppendLine(" DELETE ContasReceber																			")
            ObjInsert.AppendLine(" FROM ContasReceber																				")
            ' The subquery picks one receivable of the sale whose type is configured in
            ' ConfigGestaoFinImobParcelasPosFin. The outer join on all six key columns then limits
            ' the DELETE or UPDATE to that single installment.
            ObjInsert.AppendLine("  INNER JOIN (SELECT TOP 1																		")
            ObjInsert.AppendLine("  			  ContasReceber.Empresa_prc,														")
            ObjInsert.AppendLine("  			  ContasReceber.Obra_Prc,															")
            ObjInsert.AppendLine("  			  ContasReceber.NumVend_prc,														")
            ObjInsert.AppendLine("  			  ContasReceber.NumParc_Prc,														")
            ObjInsert.AppendLine("  			  ContasReceber.Tipo_Prc,															")
            ObjInsert.AppendLine("  			  ContasReceber.NumParcGer_Prc														")
            ObjInsert.AppendLine("  			FROM ContasReceber																	")
            ObjInsert.AppendLine("  			INNER JOIN ConfigGestaoFinImobParcelasPosFin										")
            ObjInsert.AppendLine("  			  ON ContasReceber.Empresa_prc = ConfigGestaoFinImobParcelasPosFin.Empresa_cgpos	")
            ObjInsert.AppendLine("  			  AND ContasReceber.Obra_Prc = ConfigGestaoFinImobParcelasPosFin.Obra_cgpos			")
            ObjInsert.AppendLine("  			  AND ContasReceber.Tipo_Prc = ConfigGestaoFinImobParcelasPosFin.TipoPar_cgpos		")
            ObjInsert.AppendLine(String.Format("  WHERE Empresa_prc = {0}																	", oParcelaCriada.Empresa_gfpc))
            ObjInsert.AppendLine(String.Format("  AND Obra_Prc = '{0}'																	", Replace(oParcelaCriada.Obra_gfpc, "'", "''")))
            ObjInsert.AppendLine(String.Format("  AND NumVend_prc = {0}																	", oParcelaCriada.NumVen_gfpc))
            ' Only configuration rows with Desconto_cgpos equal to 0 qualify an installment type.
            ObjInsert.AppendLine("  AND ConfigGestaoFinImobParcelasPosFin.Desconto_cgpos = 0										")
            ObjInsert.AppendLine("  ) AS ParcelaAlterada																			")
            ObjInsert.AppendLine("    ON ContasReceber.Empresa_prc = ParcelaAlterada.Empresa_prc									")
            ObjInsert.AppendLine("    AND ContasReceber.Obra_Prc = ParcelaAlterada.Obra_Prc										")
            ObjInsert.AppendLine("    AND ContasReceber.NumVend_prc = ParcelaAlterada.NumVend_prc									")
            ObjInsert.AppendLine("    AND ContasReceber.NumParc_Prc = ParcelaAlterada.NumParc_Prc									")
            ObjInsert.AppendLine("    AND ContasReceber.Tipo_Prc = ParcelaAlterada.Tipo_Prc										")
            ObjInsert.AppendLine("    AND ContasReceber.NumParcGer_Prc = ParcelaAlterada.NumParcGer_Prc							")

        Else

            ObjInsert.AppendLine(" UPDATE ContasReceber																				")
            ' The amount is rounded to 2 decimals, and a comma is swapped for a dot so that a
            ' culture with a comma decimal separator still yields valid SQL. For example, 1234.5
            ' printed as "1234,5" becomes "1234.5".
            ObjInsert.AppendLine(String.Format(" SET ContasReceber.Valor_Prc = ContasReceber.Valor_Prc - {0} ", UAU.Comp.MetodosGerais.ArredN(ValorPago, 2).ToString.Replace(",", ".")))
            ObjInsert.AppendLine(" FROM ContasReceber																				   ")
            ObjInsert.AppendLine(" INNER JOIN (SELECT TOP 1																		   ")
            ObjInsert.AppendLine(" 			  ContasReceber.Empresa_prc,														   ")
            ObjInsert.AppendLine(" 			  ContasReceber.Obra_Prc,															   ")
            ObjInsert.AppendLine(" 			  ContasReceber.NumVend_prc,														   ")
            ObjInsert.AppendLine(" 			  ContasReceber.NumParc_Prc,														   ")
            ObjInsert.AppendLine(" 			  ContasReceber.Tipo_Prc,															   ")
            ObjInsert.AppendLine(" 			  ContasReceber.NumParcGer_Prc														   ")
            ObjInsert.AppendLine(" 			FROM ContasReceber																	   ")
            ObjInsert.AppendLine(" 			INNER JOIN ConfigGestaoFinImobParcelasPosFin										   ")
            ObjInsert.AppendLine(" 			  ON ContasReceber.Empresa_prc = ConfigGestaoFinImobParcelasPosFin.Empresa_cgpos	   ")
            ObjInsert.AppendLine(" 			  AND ContasReceber.Obra_Prc = ConfigGestaoFinImobParcelasPosFin.Obra_cgpos			   ")
            ObjInsert.AppendLine(" 			  AND ContasReceber.Tipo_Prc = ConfigGestaoFinImobParcelasPosFin.TipoPar_cgpos		   ")
            ObjInsert.AppendLine(String.Format(" WHERE Empresa_prc = {0}																	   ", oParcelaCriada.Empresa_gfpc))
            ObjInsert.AppendLine(String.Format(" AND Obra_Prc = '{0}'																	   ", Replace(oParcelaCriada.Obra_gfpc, "'", "''")))
            ObjInsert.AppendLine(String.Format(" AND NumVend_prc = {0}																	   ", oParcelaCriada.NumVen_gfpc))
            ObjInsert.AppendLine(" AND ConfigGestaoFinImobParcelasPosFin.Desconto_cgpos = 0										   ")
            ' Only an installment worth more than the amount can be picked, so the result stays
            ' positive. With 150.00, a row of 100.00 is skipped and a row of 500.00 becomes
            ' 350.00.
            ObjInsert.AppendLine(String.Format(" AND Valor_Prc > {0} ", UAU.Comp.MetodosGerais.ArredN(ValorPago, 2).ToString.Replace(",", ".")))
            ObjInsert.AppendLine(" ) AS ParcelaAlterada																			   ")
            ObjInsert.AppendLine("   ON ContasReceber.Empresa_prc = ParcelaAlterada.Empresa_prc									   ")
            ObjInsert.AppendLine("   AND ContasReceber.Obra_Prc = ParcelaAlterada.Obra_Prc										   ")
            ObjInsert.AppendLine("   AND ContasReceber.NumVend_prc = ParcelaAlterada.NumVend_prc									   ")
            ObjInsert.AppendLine("   AND ContasReceber.NumParc_Prc = ParcelaAlterada.NumParc_Prc									   ")
            ObjInsert.AppendLine("   AND ContasReceber.Tipo_Prc = ParcelaAlterada.Tipo_Prc										   ")
            ObjInsert.AppendLine("   AND ContasReceber.NumParcGer_Prc = ParcelaAlterada.NumParcGer_Prc							   ")

        End If

        sql = ObjInsert.ToString

        ObjContasReceber.ExecuteSql(sql)

    End Sub

    ''' <summary>
    ''' Finds the receivable with the open installment's full key and returns its index plan
    ''' entries. If no receivable matches, the list is empty. A fixed "R$" index gives one entry
    ''' from the receivable. Any other index gives one entry per PlanoIndexador row of the sale and
    ''' index group, or one entry from the receivable when there is no such row.
    ''' </summary>
    Private Function BuscarPlanoIdxParcelaEmAberto(parcelaEmAberto As GestaoFinImobParcelaCriadaEmAbertoInfo) As List(Of GestaoFinImobParcelaCriadaPlanIdxInfo)
        Dim lista As New List(Of GestaoFinImobParcelaCriadaPlanIdxInfo)

        Dim ObjInsert As New System.Text.StringBuilder
        Dim ObjParcelaAberto As New ContasReceber
        Dim rst As New Recordset
        Dim rstIdx As New Recordset

        ObjInsert.AppendLine(" SELECT * ")
        ObjInsert.AppendLine(" FROM ContasReceber ")
        ObjInsert.AppendLine(String.Format(" WHERE Empresa_prc = {0}  ", parcelaEmAberto.Empresa_gfea))
        ObjInsert.AppendLine(String.Format(" AND Obra_prc = '{0}'  ", Replace(parcelaEmAberto.Obra_gfea, "'", "''")))
        ObjInsert.AppendLine(String.Format(" AND NumVend_prc = {0}  ", parcelaEmAberto.NumVen_gfea))
        ObjInsert.AppendLine(String.Format(" AND Tipo_prc = '{0}' ", Replace(parcelaEmAberto.TipoPar_gfea, "'", "''")))
        ObjInsert.AppendLine(String.Format(" AND NumParc_Prc = {0} ", parcelaEmAberto.NumParc_gfea))
        ObjInsert.AppendLine(String.Format(" AND NumParcGer_Prc = {0} ", parcelaEmAberto.NumParcGer_gfea))

        rst = ObjParcelaAberto.ExecuteSql(ObjInsert.ToString)

        If Not rst.EOF Then
            ' The comparison ignores case, so "r$" also counts as the fixed currency index.
            If (rst.Fields("IdxReaj_Prc").Value.ToString.ToUpper = "R$") Then
                ' Cria um item com index R$
                Dim planoIndex As New GestaoFinImobParcelaCriadaPlanIdxInfo
                planoIndex.CodIdx_gfidx = "R$"
                planoIndex.DataIdx_gfidx = CType(rst.Fields("DtIdxParc_Prc").Value, Date)
                lista.Add(planoIndex)

            Else

                Dim ObjPI As New PlanoIndexador
                ObjInsert.Clear()
                ObjInsert.AppendLine(" SELECT * ")
                ObjInsert.AppendLine(" FROM PlanoIndexador ")
                ObjInsert.AppendLine(String.Format(" WHERE Empresa_pidx = {0}  ", parcelaEmAberto.Empresa_gfea))
                ObjInsert.AppendLine(String.Format(" AND ObraVen_pidx = '{0}'  ", Replace(parcelaEmAberto.Obra_gfea, "'", "''")))
                ObjInsert.AppendLine(String.Format(" AND NumVen_pidx = {0}  ", parcelaEmAberto.NumVen_gfea))
                ' The group comes from the receivable found above and is inserted unquoted, as a
                ' number.
                ObjInsert.AppendLine(String.Format(" AND GrupoIdx_pidx = {0} ", rst.Fields("GrupoIdx_Prc").Value))
                rstIdx = ObjPI.ExecuteSql(ObjInsert.ToString)

                ' Without plan rows, the receivable's own index code and date are used, so the
                ' list always has at least one item once the receivable exists.
                If rstIdx.EOF Then
                    Dim planoIndex As New GestaoFinImobParcelaCriadaPlanIdxInfo
                    planoIndex.CodIdx_gfidx = rst.Fields("IdxReaj_Prc").Value
                    planoIndex.DataIdx_gfidx = rst.Fields("DtIdxParc_Prc").Value
                    lista.Add(planoIndex)
                Else
                    ' One plan entry per PlanoIndexador row, each keeping that row's index code
                    ' and date.
                    Do Until rstIdx.EOF
                        Dim planoIndex As New GestaoFinImobParcelaCriadaPlanIdxInfo
                        planoIndex.CodIdx_gfidx = rstIdx.Fields("IdxReaj_pidx").Value
                        planoIndex.DataIdx_gfidx = rstIdx.Fields("Data_pidx").Value
                        lista.Add(planoIndex)
                        rstIdx.MoveNext()
                    Loop
                End If


            End If
        End If

        Return lista
    End Function

    ''' <summary>
    ''' Returns the highest ID_gfea. An empty table gives 1 through ISNULL, and the initial 1 covers
    ''' a result with no row.
    ''' </summary>
    Private Function RetornoMaxIdGestaoFinImobParcelaCriadaEmAberto() As Integer
        Dim MaxID As Integer = 1
        Dim ObjInsert As New System.Text.StringBuilder
        Dim ObjParcelaCriada As New GestaoFinImobParcelaCriada
        Dim rst As New Recordset

        ObjInsert.Append("SELECT ISNULL(MAX(ID_gfea),1) AS X FROM GestaoFinImobParcelaCriadaEmAberto")

        rst = ObjParcelaCriada.ExecuteSql(ObjInsert.ToString)

        If Not rst.EOF Then
            MaxID = CType(rst.Fields("X").Value, Integer)
        End If

        Return MaxID
    End Function

    ''' <summary>
    ''' Same as the open-installment lookup but over GestaoFinImobParcelaCriada.ID_gfpc; an empty
    ''' table also yields 1.
    ''' </summary>
    Private Function RetornoMaxIdGestaoFinImobParcelaCriada() As Integer
        Dim MaxID As Integer = 1
        Dim ObjInsert As New System.Text.StringBuilder
        Dim ObjParcelaCriada As New GestaoFinImobParcelaCriada
        Dim rst As New Recordset

        ObjInsert.Append("SELECT ISNULL(MAX(ID_gfpc),1) AS X FROM GestaoFinImobParcelaCriada")

        rst = ObjParcelaCriada.ExecuteSql(ObjInsert.ToString)

        If Not rst.EOF Then
            MaxID = CType(rst.Fields("X").Value, Integer)
        End If

        Return MaxID
    End Function

    ''' <summary>
    ''' Copies the sale key and the installment's key, values and due date into a new record;
    ''' nothing is written to the database here.
    ''' </summary>
    Private Function PreencherParcelaCriadaGestaoFinImob(umaVenda As Venda, p As Parcela, ByVal dataCalculo As Date, ByVal ContratoFinanciamentoQuitado As Boolean, ByVal usuarioLogado As String) As GestaoFinImobParcelaCriadaInfo
        Dim oParcelaCriada As New GestaoFinImobParcelaCriadaInfo

        oParcelaCriada.Empresa_gfpc = umaVenda.Empresa
        oParcelaCriada.Obra_gfpc = umaVenda.Obra
        oParcelaCriada.NumVen_gfpc = umaVenda.Numero
        oParcelaCriada.TipoPar_gfpc = p.TipoParcela
        oParcelaCriada.NumParc_gfpc = p.NumeroParcela
        oParcelaCriada.NumParcGer_gfpc = p.NumeroParcelaGeral
        ' Stores the current date as a short date string, so its format follows the current
        ' culture.
        oParcelaCriada.DataCad_gfpc = Now.ToShortDateString
        oParcelaCriada.UsrCad_gfpc = usuarioLogado
        ' The total adds principal, correction and contract interest: 1000 + 50 + 20 gives 1070.
        ' GravarGestaoFinImob later subtracts only the principal from ContasReceber.
        oParcelaCriada.ValorTotal_gfpc = p.ValorPrincipal + p.ValorCorrecao + p.ValorJurosContrato
        oParcelaCriada.ValorPrincipal_gfpc = p.ValorPrincipal
        oParcelaCriada.ValorJuros_gfpc = p.ValorJurosContrato
        oParcelaCriada.ValorCorrecao_gfpc = p.ValorCorrecao
        oParcelaCriada.Vencimento_gfpc = p.DataVencimento
        oParcelaCriada.DataCalculo_gfpc = dataCalculo
        ' Builds the first day of the current month as text in day/month/year order and converts
        ' it. Reading it as day-first depends on the current culture, and for March it gives
        ' "01/3/<year>".
        oParcelaCriada.MesReferencia_gfpc = CType("01/" & Month(Now()) & "/" & Year(Now()), Date) 'Representa apenas o MesAno 
        oParcelaCriada.Status_gfpc = 0 'Não Baixada
        ' The flag is stored as 1 or 0; GravarGestaoFinImob tests it for 1 to delete the
        ' receivable instead of reducing it.
        If ContratoFinanciamentoQuitado Then
            oParcelaCriada.FinanciamentoQuitado_gfpc = 1
        Else
            oParcelaCriada.FinanciamentoQuitado_gfpc = 0
        End If

        Return oParcelaCriada
    End Function


#End Region

End Class
End Namespace
