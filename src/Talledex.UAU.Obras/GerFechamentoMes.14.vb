Option Strict Off
Option Explicit On


Imports Talledex.UAU.Obras.ObrasEnum
Imports Talledex.UAU.Objetos
Imports Talledex.UAU.Bco
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.Repositorio.Factories
Imports UAUADODB
Imports Talledex.UAU.Comp
Imports Talledex.UAU.Objetos.ObjetosEnum
Imports System.Linq
Imports System.Text
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Obras.Extensions
Imports Talledex.UAU.Helpers

Partial Public Class GerFechamentoMes


#Region "Adiantamento"

    ''' <summary>
    ''' valorAd is the amount leaving the source row repAd, and numeroCont and numeroAdiant give the
    ''' contract and advance numbers used both in the source filter and for the target row.
    ''' infoSIped supplies the target's item, product, contract, component, insumo and month.
    ''' itemContrato counts only when greater than zero. A positive numeroChaveAd pins the source
    ''' row by Num_AdSi and keys its measured rows; otherwise repAd's own Num_AdSi keys them. Every
    ''' change statement goes to cmdSQL.AdicionarComando instead of being run here.
    ''' </summary>
    Public Sub MontarScriptRecriarAdiantamentoContrato(valorAd As Decimal, numeroAdiant As Integer, numeroCont As Integer, repAd As Recordset, infoSIped As SiPendInfo,
                                                       itemContrato As Integer, numeroChaveAd As Integer, cmdSQL As ComandosSQLNoQuery)
        ' Any failure is rethrown unchanged by the Catch at the end, so the caller sees the
        ' original exception.
        Try

            '************************************************
            Dim scriptSQL As New StringBuilder
            ' repPl holds the target AdContSi row, if any. Its DefaultView.EOF later decides
            ' between inserting a new target row and adding to the existing one, in both the full
            ' and the partial path.
            Dim repPl As New AdContSi
            ' sqlWhereAdSi is the WHERE clause for the source AdContSi row. It is used for the
            ' DELETE in the full move and for reducing Preco_AdSi in the partial move.
            Dim sqlWhereAdSi As New StringBuilder
            ' sqlWhereAdSiMed starts as the filter for all measured rows of the source and is
            ' later cleared and rebuilt inside the loops to address one measured row at a time.
            Dim sqlWhereAdSiMed As New StringBuilder
            ' repAdMed is reloaded by several queries. The loops iterate over the list taken from
            ' an earlier load, so reloading it inside a loop does not disturb the iteration.
            Dim repAdMed As New AdContSiMed
            ' repPl2 is used only when a measured row has to be split, to check for a target row
            ' under the row's linked advance number.
            Dim repPl2 As New AdContSi
            Dim infoAdMed As New List(Of AdContSiMedInfo)
            ' flagUPD true means a matching measured row already exists under the target, so the
            ' value is added to that row instead of inserting a copy.
            Dim flagUPD As Boolean = False
            Dim scriptSQLList As New List(Of String)

            ' valorAdSiMed is the amount still to be placed in the partial path. It is decreased
            ' as measured rows are moved.
            Dim valorAdSiMed As Decimal = 0
            ' valorExcedente is copied into inserted measured rows; a null column becomes 0.
            Dim valorExcedente As Decimal = 0

            ' FILTRO DA TABELA ADCONTSI
            sqlWhereAdSi.Append(String.Format("WHERE Empresa_AdSi = {0}
                                       AND Obra_AdSi = '{1}'
                                       AND NumContrato_AdSi = {2}
                                       AND NumAd_AdSi = {3}
                                       AND NumProc_AdSi = {4}
                                       AND InsumoProc_AdSi = '{5}'
                                       And Item_AdSi = '{6}'
                                       And Prod_AdSi = {7}
                                       AND Contrato_AdSi = {8}
                                       And Comp_AdSi = '{9}'
                                       And InsumoPL_AdSi = '{10}'
                                       And PLMes_AdSi = '{11}'", _
                                       repAd.Fields("Empresa_AdSi").Value, _
                                       repAd.Fields("Obra_AdSi").Value, _
                                       numeroCont, _
                                       numeroAdiant, _
                                       repAd.Fields("NumProc_AdSi").Value, _
                                       repAd.Fields("InsumoProc_AdSi").Value, _
                                       repAd.Fields("Item_AdSi").Value, _
                                       repAd.Fields("Prod_AdSi").Value, _
                                       repAd.Fields("Contrato_AdSi").Value, _
                                       repAd.Fields("Comp_AdSi").Value, _
                                       repAd.Fields("InsumoPL_AdSi").Value, _
                                       Date.Parse(repAd.Fields("PLMes_AdSi").Value).ToString("MM/dd/yyyy")))

            ' The source filter mixes repAd's columns with numeroCont and numeroAdiant and writes
            ' PLMes as MM/dd/yyyy, the date literal format used by every query here. A positive
            ' numeroChaveAd narrows the source to that Num_AdSi and also becomes the key of the
            ' measured rows. Otherwise repAd's Num_AdSi is used for the measured rows only, and
            ' the source filter has no Num_AdSi condition.
            If (numeroChaveAd > 0) Then

                sqlWhereAdSi.Append(String.Format("AND Num_AdSI = {0}", numeroChaveAd))

                sqlWhereAdSiMed.Append(String.Format(" WHERE NumAdContSi_AdSiMed = {0}", numeroChaveAd))

            Else
                sqlWhereAdSiMed.Append(String.Format(" WHERE NumAdContSi_AdSiMed = {0}", repAd.Fields("Num_AdSi").Value))
            End If

            ' The target lookup keeps company, work, process and process insumo from repAd but
            ' takes item, product, contract, component, insumo and month from infoSIped. The row
            ' found is therefore the one matching infoSIped's planning keys under numeroCont and
            ' numeroAdiant.
            scriptSQL.Append(String.Format("SELECT * FROM AdContSi 
                                 WHERE Empresa_AdSi = {0}
                                    AND Obra_AdSi = '{1}'
                                    AND NumContrato_AdSi = {2}
                                    AND NumAd_AdSi = {3}
                                    AND NumProc_AdSi = {4}
                                    AND InsumoProc_AdSi = '{5}'
                                    AND Item_AdSi = '{6}'
                                    AND Prod_AdSi = {7}
                                    AND Contrato_AdSi = {8}
                                    AND Comp_AdSi = '{9}'
                                    AND InsumoPL_AdSi = '{10}'
                                    AND PLMes_AdSi = '{11}'",
                                                repAd.Fields("Empresa_AdSi").Value,
                                                repAd.Fields("Obra_AdSi").Value,
                                                numeroCont,
                                                numeroAdiant,
                                                repAd.Fields("NumProc_AdSi").Value,
                                                repAd.Fields("InsumoProc_AdSi").Value,
                                                infoSIped.Item_si,
                                                infoSIped.Prod_si,
                                                infoSIped.Contrato_si,
                                                infoSIped.Comp_si,
                                                infoSIped.Ins_si,
                                                infoSIped.PlMes_si.ToString("MM/dd/yyyy")))


            ' Only a positive itemContrato restricts by ItemCont_AdSi. With zero or less, this
            ' lookup matches any ItemCont_AdSi value, null included.
            If (itemContrato > 0) Then
                scriptSQL.Append(String.Format(" AND ItemCont_AdSi = {0}", itemContrato))
            End If

            ' After this load, repPl.DefaultView.EOF being true means no target row exists yet.
            repPl.loadDefaultView(scriptSQL.ToString)

            ' This tests for a full move by comparing the amount with the source Preco_AdSi
            ' rounded to two places. For example, valorAd 250.00 against a Preco of 250.004 rounds
            ' to 250.00 and gives a ratio of exactly 1, so the whole source row is moved. A ratio
            ' like 100 against 250 takes the partial path below. Option Strict Off lets the
            ' recordset value go to Math.Round and CDec without explicit casts.
            If valorAd / CDec(Math.Round(repAd.Fields("Preco_AdSi").Value, 2)) = 1 Then

                ' Limpa a StringBuilder para ela ser reaproveitada
                scriptSQL.Clear()

                ' In the full move the source's measured rows are removed first, then the source
                ' AdContSi row itself. The measured rows are filtered by the source's Num_AdSi
                ' through sqlWhereAdSiMed.
                scriptSQL.Append(String.Format(" DELETE FROM AdContSiMed {0}", sqlWhereAdSiMed.ToString))
                cmdSQL.AdicionarComando(scriptSQL.ToString)


                scriptSQL.Clear()
                scriptSQL.Append(String.Format(" DELETE FROM AdContSi {0}", sqlWhereAdSi.ToString))
                cmdSQL.AdicionarComando(scriptSQL.ToString)

                ' Pega todos os adiantamentos que estao com valor medido
                scriptSQL.Clear()
                ' The source's measured rows are read so they can be rebuilt under the target.
                ' String.Format turns the StringBuilder argument into its text.
                scriptSQL.Append(String.Format("SELECT * FROM AdContSiMed {0}", sqlWhereAdSiMed))
                repAdMed.loadDefaultView(scriptSQL.ToString)
                infoAdMed = repAdMed.GetToList(Of AdContSiMedInfo)()

                ' Each measured row becomes one script. If a target exists and already holds the
                ' same measurement with the same NumAdiantVinc, the value is added to that row;
                ' otherwise a copy is inserted with NumAdContSi left as the placeholder.
                For Each itemAdMed In infoAdMed


                    ' When the target is missing, flagUPD keeps its initial False for every row
                    ' and every row is inserted, since there is nothing to merge into.
                    If repPl.DefaultView.EOF = False Then

                        flagUPD = False

                        ' Verifica se ja existe a linha no AdSiMed, caso sim, faz update, pois deve ser apenas um novo valor
                        ' pois um adiantamento somente pode ter uma vez um produto igual
                        sqlWhereAdSiMed.Clear()
                        ' This filter points at the matching measured row under the target's
                        ' Num_AdSi, not the source's. It always includes NumAdiantVinc, even when
                        ' that is zero.
                        sqlWhereAdSiMed.Append(String.Format("WHERE Empresa_AdSiMed = {0}
                                                   AND  Obra_AdSiMed = '{1}'
                                                   AND Contrato_AdSiMed =  {2}
                                                   AND CodMed_AdSiMed = {3}
                                                   AND InsMed__AdSiMed = '{4}'
                                                   And Prod_AdSiMed = {5}
                                                   AND ContratoPl_AdSiMed = {6}
                                                   And ItemPl_AdSiMed  = '{7}'
                                                   And Comp_AdSiMed = '{8}'
                                                   And InsumoPl_AdSiMed = '{9}'
                                                   And ItemContrato_AdSiMed = {10}
                                                   AND NumAdiantVinc_AdSiMed = {11}
                                                   And NumAdContSi_AdSiMed = {12}",
                                                    itemAdMed.Empresa_AdSiMed,
                                                    itemAdMed.Obra_AdSiMed,
                                                    itemAdMed.Contrato_AdSiMed,
                                                    itemAdMed.CodMed_AdSiMed,
                                                    itemAdMed.InsMed__AdSiMed,
                                                    itemAdMed.Prod_AdSiMed,
                                                    itemAdMed.ContratoPl_AdSiMed,
                                                    itemAdMed.ItemPl_AdSiMed,
                                                    itemAdMed.Comp_AdSiMed,
                                                    itemAdMed.InsumoPl_AdSiMed,
                                                    itemAdMed.ItemContrato_AdSiMed,
                                                    itemAdMed.NumAdiantVinc_AdSiMed,
                                                    repPl.Num_AdSi))

                        ' Reloading repAdMed replaces its earlier content. This is harmless
                        ' because infoAdMed already holds the list being looped.
                        repAdMed.loadDefaultView(String.Format(" SELECT * FROM AdContSiMed {0}", sqlWhereAdSiMed.ToString))

                        If repAdMed.RowCount > 0 Then
                            flagUPD = True
                        End If
                    End If

                    If Not flagUPD Then ' insert
                        ' A null ValorExcedente is written as 0, so the numeric slot in VALUES
                        ' always gets a number.
                        If itemAdMed.IsColumnNull("ValorExcedente_AdSiMed") Then
                            valorExcedente = 0
                        Else
                            valorExcedente = CDec(itemAdMed.ValorExcedente_AdSiMed)
                        End If
                        scriptSQL.Clear()
                        ' The INSERT is left open after its fifteenth value, and the link number
                        ' and the NumAdContSi placeholder are appended below. Str writes numbers
                        ' with a period as the decimal separator whatever the culture. The value
                        ' is first rounded to two places with midpoints away from zero, so 12.345
                        ' becomes 12.35.
                        scriptSQL.Append(String.Format("INSERT INTO AdContSiMed( Empresa_AdSiMed, Obra_AdSiMed, Contrato_AdSiMed, 
                                              CodMed_AdSiMed, InsMed__AdSiMed, Prod_AdSiMed,  
                                              ContratoPl_AdSiMed, ItemPl_AdSiMed, Comp_AdSiMed, 
                                              InsumoPl_AdSiMed, ItemContrato_AdSiMed, Valor_AdSiMed, 
                                              UsrAlt_AdSiMed, DataAlt_AdSiMed, ValorExcedente_AdSIMed, NumAdiantVinc_AdSiMed, NumAdContSi_AdSiMed)
                                              values ({0}
                                             , '{1}'
                                             , {2}
                                             , {3}
                                             , '{4}'
                                             , {5}
                                             , {6}
                                             , '{7}'
                                             , '{8}'
                                             , '{9}'
                                             , {10}
                                             , {11}
                                             , '{12}'
                                             , '{13}'
                                             , {14}",
                                                             itemAdMed.Empresa_AdSiMed,
                                                             itemAdMed.Obra_AdSiMed,
                                                             itemAdMed.Contrato_AdSiMed,
                                                             itemAdMed.CodMed_AdSiMed,
                                                             itemAdMed.InsMed__AdSiMed,
                                                             itemAdMed.Prod_AdSiMed,
                                                             itemAdMed.ContratoPl_AdSiMed,
                                                             itemAdMed.ItemPl_AdSiMed,
                                                             itemAdMed.Comp_AdSiMed,
                                                             itemAdMed.InsumoPl_AdSiMed,
                                                             itemAdMed.ItemContrato_AdSiMed,
                                                             Str(Round(itemAdMed.Valor_AdSiMed, 2, MidpointRounding.AwayFromZero)),
                                                             itemAdMed.UsrAlt_AdSiMed,
                                                             Date.Parse(itemAdMed.DataAlt_AdSiMed).ToString("MM/dd/yyyy"),
                                                             Str(valorExcedente)))

                        ' A positive NumAdiantVinc keeps the row linked to its own advance number;
                        ' otherwise the copy is linked to numeroAdiant.
                        If itemAdMed.NumAdiantVinc_AdSiMed > 0 Then
                            scriptSQL.Append(String.Format(", {0}", itemAdMed.NumAdiantVinc_AdSiMed))
                        Else
                            scriptSQL.Append(String.Format(", {0}", numeroAdiant))
                        End If

                        scriptSQL.Append(", /*replace*/ )")

                    Else ' update

                        scriptSQL.Clear()
                        ' The update adds the full measured value to the target's existing row,
                        ' located by the filter just built, so it needs no placeholder.
                        scriptSQL.Append(String.Format("UPDATE AdContSiMed SET Valor_AdSiMed = Valor_AdSiMed + {0}  {1}",
                                                         Str(itemAdMed.Valor_AdSiMed),
                                                         sqlWhereAdSiMed.ToString))

                    End If

                    scriptSQLList.Add(scriptSQL.ToString)
                Next
                ' The full move skips the partial path and goes straight to placing valorAd on the
                ' target row.
                GoTo deletarAdImportar

            End If

            ' Faz upd no adcontsi
            scriptSQL.Clear()
            ' In the partial path the source row keeps the remainder; for example, a Preco of 250
            ' minus valorAd 100 leaves 150. The 100 is then spread over the source's measured rows
            ' below.
            scriptSQL.Append(String.Format(" UPDATE AdContSi SET Preco_AdSi = Preco_AdSi - {0}  {1}",
                                             Str(valorAd),
                                             sqlWhereAdSi.ToString))
            cmdSQL.AdicionarComando(scriptSQL.ToString)

            ' verifica se o novo valor vai cobrir o valor de algum titulo
            ' Pega todos os adiantamentos que estao com valor medido
            scriptSQL.Clear()
            ' Measured rows are read with the smallest value first, so small rows are moved whole
            ' before a larger one has to be split.
            scriptSQL.Append(String.Format("SELECT * FROM AdContSiMed {0} order by Valor_AdSiMed", sqlWhereAdSiMed))
            repAdMed.loadDefaultView(scriptSQL.ToString)
            infoAdMed = repAdMed.GetToList(Of AdContSiMedInfo)()

            valorAdSiMed = valorAd



            ' For example, with valorAd 100 and measured values 30, 50 and 80, the 30 moves whole
            ' and leaves 70, then the 50 moves and leaves 20. Then 20 comes off the 80 and a 20 is
            ' placed under the target. The next row sees 0 and the loop ends.
            For Each itemAdMed In infoAdMed

                If valorAdSiMed <= 0 Then Exit For

                sqlWhereAdSiMed.Clear()
                ' This is the per-row filter under the source's Num_AdSi. It holds the condition
                ' in the exact form " And NumAdContSi_AdSiMed = n" that the Replace calls below
                ' search for, so keep that spelling if the text is edited.
                sqlWhereAdSiMed.Append(String.Format("WHERE Empresa_AdSiMed = {0}
                                              AND Obra_AdSiMed = '{1}'
                                              AND Contrato_AdSiMed =  {2}
                                              AND CodMed_AdSiMed = {3}
                                              AND InsMed__AdSiMed = '{4}'
                                              And Prod_AdSiMed = {5}
                                              AND ContratoPl_AdSiMed = {6}
                                              And ItemPl_AdSiMed  = '{7}'
                                              And Comp_AdSiMed = '{8}'
                                              And InsumoPl_AdSiMed = '{9}'
                                              And ItemContrato_AdSiMed = {10}
                                              And NumAdContSi_AdSiMed = {11}",
                            itemAdMed.Empresa_AdSiMed,
                            itemAdMed.Obra_AdSiMed,
                            itemAdMed.Contrato_AdSiMed,
                            itemAdMed.CodMed_AdSiMed,
                            itemAdMed.InsMed__AdSiMed,
                            itemAdMed.Prod_AdSiMed,
                            itemAdMed.ContratoPl_AdSiMed,
                            itemAdMed.ItemPl_AdSiMed,
                            itemAdMed.Comp_AdSiMed,
                            itemAdMed.InsumoPl_AdSiMed,
                            itemAdMed.ItemContrato_AdSiMed,
                            itemAdMed.NumAdContSi_AdSiMed))

                ' Here NumAdiantVinc is part of the key only when positive, unlike the full-move
                ' filter, which always includes it.
                If itemAdMed.NumAdiantVinc_AdSiMed > 0 Then
                    sqlWhereAdSiMed.Append(String.Format(" AND NumAdiantVinc_AdSiMed = {0}", itemAdMed.NumAdiantVinc_AdSiMed))
                End If

                ' The remainder is converted to Double for this comparison. A row exactly equal to
                ' the remainder counts as fitting and brings the remainder to 0.
                If itemAdMed.Valor_AdSiMed <= CType(valorAdSiMed, Double) Then ' caso o valor do titulo seja menor ou igual ao valor a ser baixado,
                    ' => upd no adsimed e pl e no adsi

                    ' Verifica se o adcont novo ja tem algum registro igual, caso tenha, faz update,
                    ' caso contrario, apenas troca o Num_AdSi do registro
                    If repPl.DefaultView.EOF = False Then

                        ' This check uses the filter with only its NumAdContSi condition swapped
                        ' for the target's Num_AdSi.
                        flagUPD = False

                        ' Verifica se ja existe o AdsiMed
                        repAdMed.loadDefaultView(String.Format(" SELECT * FROM AdContSiMed {0}", Replace(sqlWhereAdSiMed.ToString, _
                                             " And NumAdContSi_AdSiMed = " & itemAdMed.NumAdContSi_AdSiMed, _
                                             " And NumAdContSi_AdSiMed =  " & repPl.Num_AdSi)))

                        ' A row under the target with the same keys means the value is merged into
                        ' that row instead of moving the source row.
                        If repAdMed.RowCount > 0 Then
                            flagUPD = True

                        End If
                        ' caso Nao exista no AdSi novo, atualiza o adsi movimentado
                        If Not flagUPD Then
                            ' With no match, the source measured row itself is re-pointed to the
                            ' target by setting NumAdContSi to the placeholder, so its value moves
                            ' without a copy.
                            scriptSQL.Clear()

                            scriptSQL.Append(String.Format("UPDATE AdContSiMed SET NumAdContSi_AdSiMed = /*replace*/ {0}", _
                                                        sqlWhereAdSiMed.ToString))
                        Else
                            scriptSQL.Clear()
                            ' The merge adds this row's whole value to the target's matching row,
                            ' which is found by rewriting the NumAdContSi condition to
                            ' repPl.Num_AdSi.
                            scriptSQL.Append(String.Format("UPDATE AdContSiMed SET Valor_AdSiMed = Valor_AdSiMed + {0}
                                                   {1}", _
                                                        Str(itemAdMed.Valor_AdSiMed), _
                                                        Replace(sqlWhereAdSiMed.ToString, _
                                                                " And NumAdContSi_AdSiMed = " & itemAdMed.NumAdContSi_AdSiMed, _
                                                                " And NumAdContSi_AdSiMed =  " & repPl.Num_AdSi)))

                        End If
                    Else
                        ' Without a target row, every fitting measured row is re-pointed. The
                        ' placeholder later becomes the subquery for the row inserted at the
                        ' label.
                        scriptSQL.Clear()
                        scriptSQL.Append(String.Format("UPDATE AdContSiMed SET NumAdContSi_AdSiMed = /*replace*/ {0}", _
                                                    sqlWhereAdSiMed.ToString))
                    End If

                    scriptSQLList.Add(scriptSQL.ToString)
                    ' The moved value is taken off the amount still to be placed.
                    valorAdSiMed = valorAdSiMed - itemAdMed.Valor_AdSiMed
                Else

                    scriptSQL.Clear()

                    ' This is the split case: the larger measured row keeps its value minus the
                    ' remainder, so an 80 with 20 left becomes 60 under the source.
                    scriptSQL.Append(String.Format(" UPDATE AdContSiMed SET Valor_AdSiMed = Valor_AdSiMed - {0}  {1}",
                                                     Str(valorAdSiMed),
                                                     sqlWhereAdSiMed.ToString))
                    scriptSQLList.Add(scriptSQL.ToString)

                    ' verifica se ja existe o titulo gerado dentro do AdContSi novo
                    scriptSQL.Clear()
                    ' This lookup checks for a target row under NumAd equal to the row's positive
                    ' NumAdiantVinc, or numeroAdiant otherwise, with the same planning keys as the
                    ' repPl lookup.
                    scriptSQL.Append(String.Format("SELECT * FROM AdContSi
                                            WHERE Empresa_AdSi = {0}
                                            And Obra_AdSi = '{1}'
                                            And NumContrato_AdSi = {2}", repAd.Fields("Empresa_AdSi").Value, repAd.Fields("Obra_AdSi").Value, numeroCont))

                    If itemAdMed.NumAdiantVinc_AdSiMed > 0 Then
                        scriptSQL.Append(String.Format(" AND NumAd_AdSi = {0}", itemAdMed.NumAdiantVinc_AdSiMed))
                    Else
                        scriptSQL.Append(String.Format(" AND NumAd_AdSi = {0}", numeroAdiant))
                    End If

                    scriptSQL.Append(String.Format(" AND NumProc_AdSi = {0}
                                            And InsumoProc_AdSi = '{1}'
                                            And Item_AdSi = '{2}'
                                            And Prod_AdSi = {3}
                                            AND Contrato_AdSi = {4}
                                            And Comp_AdSi = '{5}'
                                            And InsumoPL_AdSi = '{6}'
                                            And PLMes_AdSi = '{7}'",
                                             repAd.Fields("NumProc_AdSi").Value,
                                             repAd.Fields("InsumoProc_AdSi").Value,
                                             infoSIped.Item_si,
                                             infoSIped.Prod_si,
                                             infoSIped.Contrato_si,
                                             infoSIped.Comp_si,
                                             infoSIped.Ins_si,
                                             Date.Parse(infoSIped.PlMes_si).ToString("MM/dd/yyyy")))

                    ' A positive itemContrato adds the same ItemCont_AdSi restriction as in the
                    ' repPl lookup.
                    If itemContrato > 0 Then
                        scriptSQL.Append(String.Format(" AND ItemCont_AdSi = {0}", itemContrato))
                    End If

                    repPl2.loadDefaultView(scriptSQL.ToString)

                    flagUPD = False
                    ' A merge is chosen only when both this lookup and repPl found a target. The
                    ' existing-row test then uses repPl's Num_AdSi.
                    If repPl2.RowCount > 0 AndAlso repPl.DefaultView.EOF = False Then
                        repAdMed.loadDefaultView(String.Format(" SELECT * FROM AdContSiMed {0}", Replace(sqlWhereAdSiMed.ToString, _
                                             " And NumAdContSi_AdSiMed = " & itemAdMed.NumAdContSi_AdSiMed, _
                                             " And NumAdContSi_AdSiMed =  " & repPl.Num_AdSi)))
                        flagUPD = repAdMed.RowCount > 0
                    End If

                    ' When no matching measured row exists under the target, only the split part
                    ' is inserted as a new measured row.
                    If Not flagUPD Then ' INSERT AdsiMed

                        If itemAdMed.IsColumnNull("ValorExcedente_AdSiMed") Then
                            valorExcedente = 0
                        Else
                            valorExcedente = CDec(itemAdMed.ValorExcedente_AdSiMed)
                        End If
                        scriptSQL.Clear()
                        ' The copy carries only the split part, valorAdSiMed rounded to two
                        ' places, and is completed below with the link number and the placeholder.
                        scriptSQL.Append(String.Format("INSERT INTO AdContSiMed( Empresa_AdSiMed, Obra_AdSiMed, Contrato_AdSiMed, 
                                                   CodMed_AdSiMed, InsMed__AdSiMed, Prod_AdSiMed,  
                                                   ContratoPl_AdSiMed, ItemPl_AdSiMed, Comp_AdSiMed, 
                                                   InsumoPl_AdSiMed, ItemContrato_AdSiMed, Valor_AdSiMed, 
                                                   UsrAlt_AdSiMed, DataAlt_AdSiMed, ValorExcedente_AdSIMed, NumAdiantVinc_AdSiMed, NumAdContSi_AdSiMed) 
                                                   values ({0}
                                                  , '{1}'
                                                  , {2}
                                                  , {3}
                                                  , '{4}'
                                                  , {5}
                                                  , {6}
                                                  , '{7}'
                                                  , '{8}'
                                                  , '{9}'
                                                  , {10}
                                                  , {11}
                                                  , '{12}'
                                                  , '{13}'
                                                  , {14}",
                                                             itemAdMed.Empresa_AdSiMed,
                                                             itemAdMed.Obra_AdSiMed,
                                                             itemAdMed.Contrato_AdSiMed,
                                                             itemAdMed.CodMed_AdSiMed,
                                                             itemAdMed.InsMed__AdSiMed,
                                                             itemAdMed.Prod_AdSiMed,
                                                             itemAdMed.ContratoPl_AdSiMed,
                                                             itemAdMed.ItemPl_AdSiMed,
                                                             itemAdMed.Comp_AdSiMed,
                                                             itemAdMed.InsumoPl_AdSiMed,
                                                             itemAdMed.ItemContrato_AdSiMed,
                                                             Str(Round(valorAdSiMed, 2, MidpointRounding.AwayFromZero)),
                                                             itemAdMed.UsrAlt_AdSiMed,
                                                             Date.Parse(itemAdMed.DataAlt_AdSiMed).ToString("MM/dd/yyyy"),
                                                             Str(valorExcedente)))

                        ' The same linking rule as in the full move: a positive NumAdiantVinc is
                        ' kept, otherwise numeroAdiant is used.
                        If itemAdMed.NumAdiantVinc_AdSiMed > 0 Then
                            scriptSQL.Append(String.Format(", {0}", itemAdMed.NumAdiantVinc_AdSiMed))
                        Else
                            scriptSQL.Append(String.Format(", {0}", numeroAdiant))
                        End If

                        scriptSQL.Append(", /*replace*/ )")

                    Else ' update AdsiMed

                        scriptSQL.Clear()
                        ' The merge adds the split part to the target's row. Its NumAdContSi
                        ' condition is rewritten to the placeholder rather than to repPl.Num_AdSi,
                        ' so the key is filled in at the label like the inserts.
                        scriptSQL.Append(String.Format(" UPDATE AdContSiMed SET Valor_AdSiMed = Valor_AdSiMed +  {0}   
                                                {1}", _
                                                        Str(valorAdSiMed), _
                                                        Replace(sqlWhereAdSiMed.ToString, _
                                                                " And NumAdContSi_AdSiMed = " & itemAdMed.NumAdContSi_AdSiMed, _
                                                                " AND NumAdContSi_AdSiMed = /*replace*/")))

                    End If

                    scriptSQLList.Add(scriptSQL.ToString)

                    ' Setting the remainder to 0 makes the next iteration exit, so at most one
                    ' measured row is split.
                    valorAdSiMed = 0
                End If
            Next
deletarAdImportar:
            ' Both paths meet here. With no target row, the amount is inserted as a new AdContSi
            ' row; otherwise it is added to the existing one. Either way the collected
            ' measured-row scripts are queued only after that statement.
            If repPl.DefaultView.EOF Then

                scriptSQL.Clear()
                ' The new target row gets Preco_AdSi equal to valorAd. ItemCont_AdSi appears in
                ' the column list and in the values only when itemContrato is positive.
                scriptSQL.Append("INSERT INTO AdContSi (Empresa_AdSi, Obra_AdSi, NumProc_AdSi,
                                     InsumoProc_AdSi, Item_AdSi, Prod_AdSi, Contrato_AdSi, Comp_AdSi,
                                     InsumoPL_AdSi, PLMes_AdSi, Preco_AdSi, NumContrato_AdSi, NumAd_AdSi")
                If itemContrato > 0 Then

                    scriptSQL.Append(" , ItemCont_AdSi")
                End If

                scriptSQL.Append(String.Format(" ) VALUES({0}
                                     ,'{1}'
                                     ,{2}
                                     ,'{3}'
                                     ,'{4}'
                                     ,{5}
                                     ,{6}
                                     ,'{7}'
                                     ,'{8}'
                                     ,'{9}'
                                     ,{10}
                                     ,{11}
                                     ,{12}",
                                                 repAd.Fields("Empresa_AdSi").Value,
                                                 repAd.Fields("Obra_AdSi").Value,
                                                 repAd.Fields("NumProc_AdSi").Value,
                                                 repAd.Fields("InsumoProc_AdSi").Value,
                                                 infoSIped.Item_si,
                                                 infoSIped.Prod_si,
                                                 infoSIped.Contrato_si,
                                                 infoSIped.Comp_si,
                                                 infoSIped.Ins_si,
                                                 Date.Parse(infoSIped.PlMes_si).ToString("MM/dd/yyyy"),
                                                 Str(valorAd),
                                                 numeroCont,
                                                 numeroAdiant))

                If itemContrato > 0 Then
                    scriptSQL.Append(String.Format(" , {0}", itemContrato))
                End If

                scriptSQL.Append(")")

                cmdSQL.AdicionarComando(scriptSQL.ToString)

                ' With no measured-row scripts, only the target INSERT is queued.
                If scriptSQLList.Count > 0 Then

                    ' The subquery finds the inserted row by the same values written in the INSERT
                    ' just queued. It can only resolve if that INSERT runs before these scripts,
                    ' which is the order in which they are added to cmdSQL.
                    Dim sUpdateAdPl As String = String.Format("(SELECT Num_AdSi FROM AdContSi
                                                                WHERE Empresa_AdSi = {0}
                                                                AND Obra_AdSi = '{1}'
                                                                AND NumProc_AdSi = {2}
                                                                AND InsumoProc_AdSi = '{3}'
                                                                AND Item_AdSi = '{4}'
                                                                AND Prod_AdSi = {5}
                                                                AND Contrato_AdSi = {6}
                                                                AND Comp_AdSi = '{7}'
                                                                AND InsumoPL_AdSi = '{8}'
                                                                AND PLMes_AdSi = '{9}'
                                                                AND NumContrato_AdSi = {10}
                                                                AND NumAd_AdSi = {11} ",
                                                             repAd.Fields("Empresa_AdSi").Value,
                                                             repAd.Fields("Obra_AdSi").Value,
                                                             repAd.Fields("NumProc_AdSi").Value,
                                                             repAd.Fields("InsumoProc_AdSi").Value,
                                                             infoSIped.Item_si,
                                                             infoSIped.Prod_si,
                                                             infoSIped.Contrato_si,
                                                             infoSIped.Comp_si,
                                                             infoSIped.Ins_si,
                                                             Date.Parse(infoSIped.PlMes_si).ToString("MM/dd/yyyy"),
                                                             numeroCont,
                                                             numeroAdiant)

                    Dim sqlUpdate As New System.Text.StringBuilder(sUpdateAdPl)

                    If itemContrato > 0 Then
                        ' With an item number, a null ItemCont_AdSi reads as 0 before comparing.
                        ' Without one, only rows with a null ItemCont_AdSi match, the same as the
                        ' inserted row, which leaves that column out.
                        sqlUpdate.Append(String.Format(" AND ISNULL(ItemCont_AdSi, 0) = {0}", itemContrato))
                    Else
                        sqlUpdate.Append(" AND ItemCont_AdSi IS NULL")
                    End If

                    sqlUpdate.Append(")")

                    For Each scriptItem In scriptSQLList

                        ' Ignora o processamento de itens vazios, estes podem existir quando o item já foi processado
                        ' e então o SQL a ser processado é invalido
                        ' Ex: medição com o item "x", este já foi processado em outra medição sendo assim nao é
                        ' necessário processá-lo novamente, no entanto o SQL da medição pode considerar
                        ' o item ainda pois ele é criado no começo do processamento do fechamento

                        If Not String.IsNullOrEmpty(scriptItem) Then
                            scriptItem = Replace(scriptItem, "/*replace*/", sqlUpdate.ToString)
                            cmdSQL.AdicionarComando(scriptItem.ToString)
                        End If
                    Next
                End If
            Else

                ' For an existing target, Preco_AdSi grows by valorAd. The row is addressed by its
                ' Num_AdSi in addition to the planning keys.
                scriptSQL.Clear()
                scriptSQL.Append(String.Format("UPDATE AdContSi
                                      SET Preco_AdSi = Preco_AdSi + {0}
                                      FROM AdContSi
                                      WHERE Empresa_AdSi = {1}
                                      AND Obra_AdSi = '{2}'
                                      AND NumContrato_AdSi = {3}
                                      AND NumAd_AdSi = {4}
                                      AND NumProc_AdSi = {5}
                                      AND InsumoProc_AdSi = '{6}'
                                      AND Item_AdSi = '{7}'
                                      AND Prod_AdSi = {8}
                                      AND Contrato_AdSi = {9}
                                      AND Comp_AdSi = '{10}'
                                      AND InsumoPL_AdSi = '{11}'
                                      AND PLMes_AdSi = '{12}'
                                      And Num_Adsi = {13}", _
                                              Str(valorAd), _
                                              repAd.Fields("Empresa_AdSi").Value, _
                                              repAd.Fields("Obra_AdSi").Value, _
                                              numeroCont, _
                                              numeroAdiant, _
                                              repAd.Fields("NumProc_AdSi").Value, _
                                              repAd.Fields("InsumoProc_AdSi").Value, _
                                              infoSIped.Item_si, _
                                              infoSIped.Prod_si, _
                                              infoSIped.Contrato_si, _
                                              infoSIped.Comp_si, _
                                              infoSIped.Ins_si, _
                                              Date.Parse(infoSIped.PlMes_si).ToString("MM/dd/yyyy"), _
                                              repPl.Num_AdSi))

                ' This target update is queued before the measured-row scripts that point at the
                ' target.
                cmdSQL.AdicionarComando(scriptSQL.ToString)

                If scriptSQLList.Count > 0 Then

                    For Each scriptItem In scriptSQLList

                        ' Ignora o processamento de itens vazios, estes podem existir quando o item já foi processado
                        ' e então o SQL a ser processado é invalido
                        ' Ex: medição com o item "x", este já foi processado em outra medição sendo assim nao é
                        ' necessário processá-lo novamente, no entanto o SQL da medição pode considerar
                        ' o item ainda pois ele é criado no começo do processamento do fechamento

                        If Not String.IsNullOrEmpty(scriptItem) Then
                            ' Here the placeholder becomes the known Num_AdSi of the target row
                            ' read into repPl, so no subquery is needed.
                            scriptItem = Replace(scriptItem, "/*replace*/", repPl.Num_AdSi)
                            cmdSQL.AdicionarComando(scriptItem.ToString)
                        End If
                    Next
                End If

            End If

            '************************************************
        Catch ex As Exception

            ' Throw without an argument rethrows the caught exception with its original stack
            ' trace.
            Throw

        End Try

    End Sub
#End Region


End Class
