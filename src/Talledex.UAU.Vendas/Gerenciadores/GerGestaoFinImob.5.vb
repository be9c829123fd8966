' Answers whether a sale or one of its installments has an active financial management record, and
' undoes the open managed installments of a sale. The two checks run read-only queries, treating
' Status_gfpc 0 as active, and return True as soon as any row matches.
' ExcluirParcelasCriadasEmAberto works only on the sale's most recent GestaoFinImobParcelaCriada
' record. It first inactivates that record, then adds the value of the linked receivables to the
' sale's largest remaining installment and deletes them. It does the same for correction-type
' receivables that no active record covers, and finishes by calling ExcluiBoleto.
Imports System.Text

Imports Talledex.UAU.Comp
Imports Talledex.UAU.Vendas.Repositorio
Imports Talledex.UAU.Repositorio
Imports UAUADODB
Imports Talledex.UAU.DAL.BusinessDBA
Imports UAU.Recebimentos.Gerenciadores
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Vendas.Enumeradores
Imports Talledex.UAU.Vendas.CalculoParcelas
Imports Talledex.UAU.Reports.Repositorio
Imports Talledex.UAU.Vendas.Classes

Namespace Gerenciadores
Partial Public Class GerGestaoFinImob

    #Region "Obter Informação"

        ''' <summary>
        ''' Returns True when the given installment key appears in
        ''' GestaoFinImobParcelaCriadaEmAberto and its parent GestaoFinImobParcelaCriada record
        ''' still has Status_gfpc 0; any matching row is enough, so duplicates do not change the
        ''' result.
        ''' </summary>
        Private Function ParcelaPossuiGestaoFinImobAtiva(ByVal empresa As Integer, ByVal obra As String, ByVal venda As Integer, ByVal tipo As String, ByVal numParc As Integer, ByVal numParcGer As Integer) As Boolean
            Dim comandoTxt As StringBuilder = New StringBuilder
            Dim viContasReceber As ContasReceber = New ContasReceber
            Dim rsGestaoFinImobParcelaCriada As Recordset = New Recordset
            comandoTxt.AppendLine("SELECT Status_gfpc ")
            comandoTxt.AppendLine("FROM GestaoFinImobParcelaCriadaEmAberto ")
            comandoTxt.AppendLine("INNER JOIN GestaoFinImobParcelaCriada ")
            ' The installment key columns are filtered on the open-installment table, while the
            ' status comes from the created-record table reached through IDParcelaCriada_gfea.
            comandoTxt.AppendLine("          ON GestaoFinImobParcelaCriada.ID_gfpc = GestaoFinImobParcelaCriadaEmAberto.IDParcelaCriada_gfea ")
            comandoTxt.AppendLine(String.Format("WHERE Empresa_gfea = {0} ", empresa))
            ' Single quotes are doubled so a text value keeps the SQL literal intact, for example
            ' A'1 becomes 'A''1'.
            comandoTxt.AppendLine(String.Format("AND Obra_gfea = '{0}' ", Replace(obra, "'", "''")))
            comandoTxt.AppendLine(String.Format("AND NumVen_gfea = {0} ", venda))
            comandoTxt.AppendLine(String.Format("AND TipoPar_gfea = '{0}' ", Replace(tipo, "'", "''")))
            comandoTxt.AppendLine(String.Format("AND NumParc_gfea = {0} ", numParc))
            comandoTxt.AppendLine(String.Format("AND NumParcGer_gfea = {0} ", numParcGer))
            comandoTxt.AppendLine(String.Format("AND Status_gfpc = {0} ", 0))
            rsGestaoFinImobParcelaCriada = viContasReceber.ExecuteSql(comandoTxt.ToString)
            ' Only the presence of a row matters; the Status_gfpc value selected is never read.
            If rsGestaoFinImobParcelaCriada.EOF Then
                Return (False)
            Else
                Return (True)
            End If
        End Function

        ''' <summary>
        ''' Returns True when the sale has a record with Status_gfpc 0 whose reference month is the
        ''' current calendar month, comparing month and year separately against the machine clock.
        ''' </summary>
        Private Function VendaPossuiGestaoFinImobAtiva(ByVal empresa As Integer, ByVal obra As String, ByVal venda As Integer) As Boolean
            Dim comandoTxt As StringBuilder = New StringBuilder
            Dim viContasReceber As ContasReceber = New ContasReceber
            Dim rsGestaoFinImobParcelaCriada As Recordset = New Recordset
            comandoTxt.AppendLine("SELECT Status_gfpc ")
            comandoTxt.AppendLine("FROM GestaoFinImobParcelaCriada ")
            comandoTxt.AppendLine(String.Format("WHERE Empresa_gfpc = {0} ", empresa))
            comandoTxt.AppendLine(String.Format("AND Obra_gfpc = '{0}' ", Replace(obra, "'", "''")))
            comandoTxt.AppendLine(String.Format("AND NumVen_gfpc = {0} ", venda))
            ' The day part of MesReferencia_gfpc is ignored, so any date within the current month
            ' and year matches.
            comandoTxt.AppendLine(String.Format("AND MONTH(MesReferencia_gfpc) = {0} ", DateAndTime.Month(Now)))
            comandoTxt.AppendLine(String.Format("AND YEAR(MesReferencia_gfpc) = {0} ", DateAndTime.Year(Now)))
            comandoTxt.AppendLine(String.Format("AND Status_gfpc = {0} ", 0))
            rsGestaoFinImobParcelaCriada = viContasReceber.ExecuteSql(comandoTxt.ToString)
            If rsGestaoFinImobParcelaCriada.EOF Then
                Return (False)
            Else
                Return (True)
            End If
        End Function

    #End Region


    #Region "Métodos"

        ''' <summary>
        ''' The steps run in a fixed order: find the last record, inactivate it, fold and delete its
        ''' receivables, then fold and delete orphan correction receivables. Each delete comes after
        ''' its matching value transfer, so the amounts are moved before the rows disappear.
        ''' tipoDeParcelaDeFinanciamento is pasted into an IN list unquoted, so it must already be a
        ''' quoted, comma-separated list such as 'A','B'. tipoDeParcelaDeCorrecao is a single type
        ''' and is quoted here.
        ''' </summary>
        Private Sub ExcluirParcelasCriadasEmAberto(ByVal empresa As Integer, ByVal obra As String, ByVal venda As Integer, ByVal tipoDeParcelaDeCorrecao As String,
                                                   ByVal tipoDeParcelaDeFinanciamento As String, ByVal usuarioLogado As String)
            Dim Sql As New StringBuilder
            Dim linhasalt As Integer
            Dim viContasReceber As New ContasReceber
            Dim rsGFPC As New Recordset
            Dim GFPC As New GestaoFinImobParcelaCriada
            Dim IDUltimaParcela As Integer = 0

            Sql.Clear()
            ' ISNULL makes the aggregate return one row with 0 when the sale has no records, so
            ' every later query filtered by ID_gfpc = 0 simply matches nothing.
            Sql.AppendLine(" SELECT ISNULL(MAX(ID_gfpc),0) AS ID_gfpc")
            Sql.AppendLine(" FROM GestaoFinImobParcelaCriada")
            Sql.AppendLine(String.Format("WHERE Empresa_gfpc = {0} ", empresa))
            Sql.AppendLine(String.Format("AND Obra_gfpc = '{0}' ", Replace(obra, "'", "''")))
            Sql.AppendLine(String.Format("AND NumVen_gfpc = {0} ", venda))
            rsGFPC = GFPC.ExecuteSql(Sql.ToString)
            ' Only the highest ID_gfpc of the sale is handled; older records are left untouched by
            ' every statement below.
            If Not rsGFPC.EOF Then
                IDUltimaParcela = rsGFPC.Fields("ID_gfpc").Value
            Else
                IDUltimaParcela = 0
            End If

            Sql.Clear()
            ' Inactivation sets Status_gfpc to 1, together with the user and date columns, and is
            ' limited to records whose financing is not settled.
            Sql.AppendLine("UPDATE GestaoFinImobParcelaCriada ")
            Sql.AppendLine("SET Status_gfpc = 1, ")
            Sql.AppendLine(" TipoInativacao_gfpc = 0, ")
            Sql.AppendLine(String.Format(" UsrInativacao_gfpc = '{0}' ,", Replace(usuarioLogado, "'", "''")))
            ' The date is written as a month-first text literal built from the local clock.
            Sql.AppendLine(String.Format(" DataInativacao_gfpc = '{0}'", Now.ToString("MM/dd/yyyy")))
            Sql.AppendLine(String.Format("WHERE Empresa_gfpc = {0} ", empresa))
            Sql.AppendLine(String.Format("AND Obra_gfpc = '{0}' ", Replace(obra, "'", "''")))
            Sql.AppendLine(String.Format("AND NumVen_gfpc = {0} ", venda))
            ' DATEDIFF counts month boundaries, so a reference of 31 March run on 1 April gives 1
            ' and the record is inactivated, while any day of the current month gives 0 and leaves
            ' it active.
            Sql.AppendLine("AND DATEDIFF(MONTH,GestaoFinImobParcelaCriada.MesReferencia_gfpc,GETDATE()) > 0 ")
            Sql.AppendLine("AND FinanciamentoQuitado_gfpc = 0")
            Sql.AppendLine(String.Format("AND ID_gfpc = {0}", IDUltimaParcela))
            viContasReceber.ExecuteSql(Sql.ToString, , , linhasalt)

            'Update para quando eh uma parcela já renegociada e alterado o mes de referencia, neste caso essa parcela é do proximo mes, entao o acerto tambem tem que ser inativado
            Sql.Clear()
            Sql.AppendLine("UPDATE GestaoFinImobParcelaCriada ")
            Sql.AppendLine("SET Status_gfpc = 1, ")
            Sql.AppendLine(" TipoInativacao_gfpc = 0, ")
            Sql.AppendLine(String.Format(" UsrInativacao_gfpc = '{0}', ", Replace(usuarioLogado, "'", "''")))
            Sql.AppendLine(String.Format(" DataInativacao_gfpc = '{0}'", Now.ToString("MM/dd/yyyy")))
            Sql.AppendLine("FROM GestaoFinImobParcelaCriada ")
            Sql.AppendLine("LEFT JOIN ContasReceber ")
            Sql.AppendLine("	ON ContasReceber.Empresa_prc = GestaoFinImobParcelaCriada.Empresa_gfpc ")
            Sql.AppendLine("	AND ContasReceber.Obra_Prc = GestaoFinImobParcelaCriada.Obra_gfpc ")
            Sql.AppendLine("	AND ContasReceber.NumVend_prc = GestaoFinImobParcelaCriada.NumVen_gfpc ")
            Sql.AppendLine("	AND ContasReceber.Tipo_Prc = GestaoFinImobParcelaCriada.TipoPar_gfpc ")
            Sql.AppendLine("	AND ContasReceber.NumParc_Prc = GestaoFinImobParcelaCriada.NumParc_gfpc ")
            Sql.AppendLine("	AND ContasReceber.NumParcGer_Prc = GestaoFinImobParcelaCriada.NumParcGer_gfpc ")
            Sql.AppendLine(String.Format("WHERE Empresa_gfpc = {0} ", empresa))
            Sql.AppendLine(String.Format("AND Obra_gfpc = '{0}' ", Replace(obra, "'", "''")))
            Sql.AppendLine(String.Format("AND NumVen_gfpc = {0} ", venda))
            ' With the LEFT JOIN, a null Empresa_prc means the record has no matching receivable,
            ' so such a record is inactivated even when its reference month is the current one.
            Sql.AppendLine("AND Empresa_prc IS NULL ")
            Sql.AppendLine(String.Format("AND ID_gfpc = {0}", IDUltimaParcela))
            viContasReceber.ExecuteSql(Sql.ToString, , , linhasalt)

            ' Excluir as contas a receber de acerto
            Dim ParcelasQuePosemExcuirGestao As String = ""
            Dim GerVenda As New GerVenda

            Dim rsApropriacao As New Recordset

            Sql.Clear()
            ' Groups the receivables of the last record, now inactive, per installment key, giving
            ' SomaPrincipal as the value to be moved back into the regular installments.
            Sql.Append("SELECT SUM(Valor_prc) as SomaPrincipal, NumParc_Prc, Tipo_Prc, NumParcGer_Prc, Empresa_prc, Obra_Prc, NumVend_prc ")
            Sql.AppendLine("FROM ContasReceber ")
            Sql.AppendLine("INNER JOIN GestaoFinImobParcelaCriada  ")
            Sql.AppendLine("	ON ContasReceber.Empresa_prc = GestaoFinImobParcelaCriada.Empresa_gfpc  ")
            Sql.AppendLine("	AND ContasReceber.Obra_Prc = GestaoFinImobParcelaCriada.Obra_gfpc  ")
            Sql.AppendLine("	AND ContasReceber.NumVend_prc = GestaoFinImobParcelaCriada.NumVen_gfpc  ")
            Sql.AppendLine("	AND ContasReceber.Tipo_Prc = GestaoFinImobParcelaCriada.TipoPar_gfpc  ")
            Sql.AppendLine("	AND ContasReceber.NumParc_Prc = GestaoFinImobParcelaCriada.NumParc_gfpc  ")
            Sql.AppendLine("	AND ContasReceber.NumParcGer_Prc = GestaoFinImobParcelaCriada.NumParcGer_gfpc  ")
            Sql.AppendLine(String.Format("WHERE Empresa_prc = {0} ", empresa))
            Sql.AppendLine(String.Format("AND Obra_Prc = '{0}' ", Replace(obra, "'", "''")))
            Sql.AppendLine(String.Format("AND NumVend_prc = {0} ", venda))
            Sql.AppendLine("AND Status_gfpc = 1 ")
            Sql.AppendLine("AND FinanciamentoQuitado_gfpc = 0 ")
            Sql.AppendLine(String.Format("AND ID_gfpc = {0}", IDUltimaParcela))
            Sql.AppendLine("GROUP BY NumParc_Prc, Tipo_Prc, NumParcGer_Prc, Empresa_prc, Obra_Prc, NumVend_prc ")
            rsApropriacao = viContasReceber.ExecuteSql(Sql.ToString, , , linhasalt)

            ' Only the first grouped row is read here. AtualizarStatusRecebAuto is called with the
            ' DesvincularSelecao occurrence and returns text that is collected and executed as SQL
            ' further down.
            If Not rsApropriacao.EOF Then
                'Retorno do status das parcelas com o IDAcerto
                ParcelasQuePosemExcuirGestao = ParcelasQuePosemExcuirGestao & GerVenda.AtualizarStatusRecebAuto(rsApropriacao.Fields("Empresa_prc").Value, rsApropriacao.Fields("Obra_prc").Value,
                               rsApropriacao.Fields("NumVend_prc").Value, rsApropriacao.Fields("NumParc_prc").Value,
                                 rsApropriacao.Fields("NumParcGer_prc").Value, rsApropriacao.Fields("Tipo_prc").Value, 0, 0, 0, 0, EnumeradoresBoleto.OcorrenciaExclusaoBoleto.DesvincularSelecao, usuarioLogado, False)

                Dim rsContasReceberMaxValor As Recordset = New Recordset
                Sql.Clear()
                ' Picks the financing installment with the highest Valor_prc as the one that
                ' absorbs the removed value; the update below reads this row directly, so at least
                ' one such installment is expected.
                Sql.Append("SELECT TOP 1 NumParc_Prc, Tipo_Prc, NumParcGer_Prc, Empresa_prc, Obra_Prc, NumVend_prc ")
                Sql.AppendLine("FROM ContasReceber ")
                Sql.AppendLine(String.Format("WHERE Empresa_prc = {0} ", empresa))
                Sql.AppendLine(String.Format("AND Obra_Prc = '{0}' ", Replace(obra, "'", "''")))
                Sql.AppendLine(String.Format("AND NumVend_prc = {0} ", venda))
                Sql.AppendLine(String.Format("AND Tipo_prc IN ({0}) ", tipoDeParcelaDeFinanciamento))
                Sql.AppendLine("ORDER BY Valor_prc DESC ")

                rsContasReceberMaxValor = viContasReceber.ExecuteSql(Sql.ToString, , , linhasalt)

                Dim SomaCorrecaoEncargos As Double = rsApropriacao.Fields("SomaPrincipal").Value

                Sql.Clear()
                Sql.AppendLine("UPDATE ContasReceber ")
                ' The sum goes through ArredN with 2 and then commas become dots, so a culture
                ' that writes 10,5 still produces the SQL number 10.5.
                Sql.AppendLine(String.Format("SET Valor_Prc = Valor_Prc + {0} ", MetodosGerais.ArredN(rsApropriacao.Fields("SomaPrincipal").Value, 2).ToString.Replace(",", ".")))
                Sql.AppendLine("FROM ContasReceber ")
                ' The target is identified by the full key of the largest installment, so exactly
                ' that installment grows by the sum.
                Sql.AppendLine(String.Format("WHERE Empresa_prc = {0} ", rsContasReceberMaxValor.Fields("Empresa_prc").Value))
                Sql.AppendLine(String.Format("AND Obra_Prc = '{0}' ", Replace(CStr(rsContasReceberMaxValor.Fields("Obra_Prc").Value), "'", "''")))
                Sql.AppendLine(String.Format("AND NumVend_prc = {0} ", rsContasReceberMaxValor.Fields("NumVend_prc").Value))
                Sql.AppendLine(String.Format("AND Tipo_Prc = '{0}' ", Replace(CStr(rsContasReceberMaxValor.Fields("Tipo_Prc").Value), "'", "''")))
                Sql.AppendLine(String.Format("AND NumParc_Prc = {0} ", rsContasReceberMaxValor.Fields("NumParc_Prc").Value))
                Sql.AppendLine(String.Format("AND NumParcGer_Prc = {0} ", rsContasReceberMaxValor.Fields("NumParcGer_Prc").Value))

                viContasReceber.ExecuteSql(Sql.ToString, , , linhasalt)
            End If

            'Retorno do status das parcelas com o ID_gfpc nos boletos
            If Not String.IsNullOrEmpty(ParcelasQuePosemExcuirGestao) Then
                ' The collected SQL runs after the value transfer and before the receivables are
                ' deleted.
                viContasReceber.ExecuteSql(ParcelasQuePosemExcuirGestao)
            End If

            Sql.Clear()
            ' Removes the receivables of the last record only after their value has been added to
            ' the largest installment; swapping the order would lose that amount.
            Sql.AppendLine("DELETE ContasReceber ")
            Sql.AppendLine("FROM ContasReceber ")
            Sql.AppendLine("INNER JOIN GestaoFinImobParcelaCriada ")
            Sql.AppendLine("	ON ContasReceber.Empresa_prc = GestaoFinImobParcelaCriada.Empresa_gfpc ")
            Sql.AppendLine("	AND ContasReceber.Obra_Prc = GestaoFinImobParcelaCriada.Obra_gfpc ")
            Sql.AppendLine("	AND ContasReceber.NumVend_prc = GestaoFinImobParcelaCriada.NumVen_gfpc ")
            Sql.AppendLine("	AND ContasReceber.Tipo_Prc = GestaoFinImobParcelaCriada.TipoPar_gfpc ")
            Sql.AppendLine("	AND ContasReceber.NumParc_Prc = GestaoFinImobParcelaCriada.NumParc_gfpc ")
            Sql.AppendLine("	AND ContasReceber.NumParcGer_Prc = GestaoFinImobParcelaCriada.NumParcGer_gfpc ")
            Sql.AppendLine(String.Format("WHERE Empresa_prc = {0} ", empresa))
            Sql.AppendLine(String.Format("AND Obra_Prc = '{0}' ", Replace(obra, "'", "''")))
            Sql.AppendLine(String.Format("AND NumVend_prc = {0} ", venda))
            Sql.AppendLine("AND Status_gfpc = 1 ")
            Sql.AppendLine("AND FinanciamentoQuitado_gfpc = 0 ")
            Sql.AppendLine(String.Format("AND ID_gfpc = {0}", IDUltimaParcela))
            viContasReceber.ExecuteSql(Sql.ToString, , , linhasalt)

            Sql.Clear()
            ' Selects correction-type receivables of the sale that have no matching active record,
            ' summed per installment key, so leftover corrections are folded back too.
            Sql.Append("SELECT SUM(Valor_prc) as SomaPrincipal, NumParc_Prc, Tipo_Prc, NumParcGer_Prc, Empresa_prc, Obra_Prc, NumVend_prc ")
            Sql.AppendLine("FROM ContasReceber ")
            Sql.AppendLine("LEFT JOIN GestaoFinImobParcelaCriada ")
            Sql.AppendLine("	ON ContasReceber.Empresa_prc = GestaoFinImobParcelaCriada.Empresa_gfpc ")
            Sql.AppendLine("	AND ContasReceber.Obra_Prc = GestaoFinImobParcelaCriada.Obra_gfpc ")
            Sql.AppendLine("	AND ContasReceber.NumVend_prc = GestaoFinImobParcelaCriada.NumVen_gfpc ")
            Sql.AppendLine("	AND ContasReceber.Tipo_Prc = GestaoFinImobParcelaCriada.TipoPar_gfpc ")
            Sql.AppendLine("	AND ContasReceber.NumParc_Prc = GestaoFinImobParcelaCriada.NumParc_gfpc ")
            Sql.AppendLine("	AND ContasReceber.NumParcGer_Prc = GestaoFinImobParcelaCriada.NumParcGer_gfpc ")
            ' The status test sits in the join condition rather than the WHERE clause. As a
            ' result, receivables linked only to inactive records also come out with null record
            ' columns and count as uncovered.
            Sql.AppendLine("    AND Status_gfpc = 0 ")
            Sql.AppendLine(String.Format("WHERE Empresa_prc = {0} ", empresa))
            Sql.AppendLine(String.Format("AND Obra_Prc = '{0}' ", Replace(obra, "'", "''")))
            Sql.AppendLine(String.Format("AND NumVend_prc = {0} ", venda))
            Sql.AppendLine(String.Format("AND Tipo_prc = ('{0}') ", Replace(tipoDeParcelaDeCorrecao, "'", "''")))
            Sql.AppendLine("AND Empresa_gfpc IS NULL ")
            Sql.AppendLine("GROUP BY NumParc_Prc, Tipo_Prc, NumParcGer_Prc, Empresa_prc, Obra_Prc, NumVend_prc ")

            rsApropriacao = viContasReceber.ExecuteSql(Sql.ToString, , , linhasalt)
            While rsApropriacao.EOF = False
                Dim rsContasReceberMaxValor As Recordset = New Recordset
                Sql.Clear()
                Sql.Append("SELECT TOP 1 NumParc_Prc, Tipo_Prc, NumParcGer_Prc, Empresa_prc, Obra_Prc, NumVend_prc ")
                Sql.AppendLine("FROM ContasReceber ")
                Sql.AppendLine(String.Format("WHERE Empresa_prc = {0} ", empresa))
                Sql.AppendLine(String.Format("AND Obra_Prc = '{0}' ", Replace(obra, "'", "''")))
                Sql.AppendLine(String.Format("AND NumVend_prc = {0} ", venda))
                ' The absorbing installment is chosen among the types returned by
                ' RetornaTiposParcelasFinImobParcelasPosPreNaoEhDesconto, and the query is rebuilt
                ' on each loop pass, so every grouped row goes to whichever installment is largest
                ' at that moment.
                Sql.AppendLine(String.Format("AND Tipo_prc IN ({0}) ", RetornaTiposParcelasFinImobParcelasPosPreNaoEhDesconto(empresa, obra)))
                Sql.AppendLine("ORDER BY Valor_prc DESC ")

                rsContasReceberMaxValor = viContasReceber.ExecuteSql(Sql.ToString, , , linhasalt)

                Dim SomaCorrecaoEncargos As Double = rsApropriacao.Fields("SomaPrincipal").Value

                Sql.Clear()
                Sql.AppendLine("UPDATE ContasReceber ")
                ' Each pass adds that group's SomaPrincipal to the current largest installment,
                ' using the same rounding and dot conversion as the first transfer.
                Sql.AppendLine(String.Format("SET Valor_Prc = Valor_Prc + {0} ", MetodosGerais.ArredN(rsApropriacao.Fields("SomaPrincipal").Value, 2).ToString.Replace(",", ".")))
                Sql.AppendLine("FROM ContasReceber ")
                Sql.AppendLine(String.Format("WHERE Empresa_prc = {0} ", rsContasReceberMaxValor.Fields("Empresa_prc").Value))
                Sql.AppendLine(String.Format("AND Obra_Prc = '{0}' ", Replace(CStr(rsContasReceberMaxValor.Fields("Obra_Prc").Value), "'", "''")))
                Sql.AppendLine(String.Format("AND NumVend_prc = {0} ", rsContasReceberMaxValor.Fields("NumVend_prc").Value))
                Sql.AppendLine(String.Format("AND Tipo_Prc = '{0}' ", Replace(CStr(rsContasReceberMaxValor.Fields("Tipo_Prc").Value), "'", "''")))
                Sql.AppendLine(String.Format("AND NumParc_Prc = {0} ", rsContasReceberMaxValor.Fields("NumParc_Prc").Value))
                Sql.AppendLine(String.Format("AND NumParcGer_Prc = {0} ", rsContasReceberMaxValor.Fields("NumParcGer_Prc").Value))

                viContasReceber.ExecuteSql(Sql.ToString, , , linhasalt)
                rsApropriacao.MoveNext()
            End While

            Sql.Clear()
            ' Deletes the same uncovered correction receivables that the loop just folded, using
            ' the same join and filters so the two sets stay identical.
            Sql.AppendLine("DELETE ContasReceber ")
            Sql.AppendLine("FROM ContasReceber ")
            Sql.AppendLine("LEFT JOIN GestaoFinImobParcelaCriada ")
            Sql.AppendLine("	ON ContasReceber.Empresa_prc = GestaoFinImobParcelaCriada.Empresa_gfpc ")
            Sql.AppendLine("	AND ContasReceber.Obra_Prc = GestaoFinImobParcelaCriada.Obra_gfpc ")
            Sql.AppendLine("	AND ContasReceber.NumVend_prc = GestaoFinImobParcelaCriada.NumVen_gfpc ")
            Sql.AppendLine("	AND ContasReceber.Tipo_Prc = GestaoFinImobParcelaCriada.TipoPar_gfpc ")
            Sql.AppendLine("	AND ContasReceber.NumParc_Prc = GestaoFinImobParcelaCriada.NumParc_gfpc ")
            Sql.AppendLine("	AND ContasReceber.NumParcGer_Prc = GestaoFinImobParcelaCriada.NumParcGer_gfpc ")
            Sql.AppendLine("    AND Status_gfpc = 0 ")
            Sql.AppendLine(String.Format("WHERE Empresa_prc = {0} ", empresa))
            Sql.AppendLine(String.Format("AND Obra_Prc = '{0}' ", Replace(obra, "'", "''")))
            Sql.AppendLine(String.Format("AND NumVend_prc = {0} ", venda))
            Sql.AppendLine(String.Format("AND Tipo_prc = ('{0}') ", Replace(tipoDeParcelaDeCorrecao, "'", "''")))
            Sql.AppendLine("AND Empresa_gfpc IS NULL ")
            viContasReceber.ExecuteSql(Sql.ToString, , , linhasalt)

            Dim viBOleto As New Talledex.UAU.Comp.Boletos.GerBoleto
            ' ExcluiBoleto is called once for Titulo and once for Baixa_AR, passing only the
            ' logged user; the sale's key is not passed.
            viBOleto.ExcluiBoleto(usuarioLogado, EnumeradoresBoleto.TipoBoleto.Titulo)
            viBOleto.ExcluiBoleto(usuarioLogado, EnumeradoresBoleto.TipoBoleto.Baixa_AR)
        End Sub


    #End Region

End Class
End Namespace
