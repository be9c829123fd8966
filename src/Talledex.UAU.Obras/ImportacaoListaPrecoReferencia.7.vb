' Validates the tax fields of one imported price-list item and reports every problem as a line in
' a shared log rather than stopping at the first. The caller passes the item table, the row index,
' the log builder, a prefix for each message, the delivery UF of the list and the supplier code.
' Each optional tax column is checked on its own. The differential ICMS fields also need a
' supplier address lookup, so that the supplier's UF can be compared with the list's UF.
Imports System.Text
Imports Talledex.UAU.Comp
Imports Talledex.UAU.Repositorio

Partial Public Class ImportacaoListaPrecoReferencia

#Region "Validar itens"

    ''' <summary>
    ''' Appends messages to msgLogAux and returns nothing, so the caller decides from the log
    ''' whether the row is accepted. The tab string is placed before every message so that the lines
    ''' nest under the item's heading in the log.
    ''' </summary>
    Private Sub ValidarCamposImpostosItem(dsItensFornValidacao As DataSet, posicao As Integer, ByVal msgLogAux As StringBuilder, tab As String, ufLista As String, fornecedor As Integer)
        Try

            ' A missing DataSet or one with no tables is treated as nothing to validate, not as an
            ' error.
            If (dsItensFornValidacao Is Nothing OrElse dsItensFornValidacao.Tables.Count = 0) Then
                Return
            End If

            Dim tabela = dsItensFornValidacao.Tables(0)

            ' An out-of-range row index returns silently instead of letting Rows(posicao) throw.
            If (posicao < 0) OrElse (posicao >= tabela.Rows.Count) Then
                Return
            End If

            With tabela

                With .Rows(posicao)

                    ' The unit price is the upper bound for every absolute tax value below. It is
                    ' read once and converted with Dbl after appending an empty string and
                    ' trimming, so a DBNull cell becomes an empty string before conversion.
                    Dim precoValorItemCompa As Double = Dbl(Trim(CStr(.Item("Preco") & "")))

                    '#Region "Declarado para validar da UF do diferencial de alíquota"

                    Dim objPessoa As New GerPessoas
                    Dim objPessoaEndereco As PesEndereco
                    Dim ufPessoa As String = ""

                    '#End Region

                    If tabela.Columns.Contains("PorcIPI") Then

                        ' Every tax column is optional. A missing column or a blank cell skips
                        ' that field entirely, so only filled-in values are checked.
                        Dim ipi = Trim(CStr(.Item("PorcIPI") & ""))

                        If ipi <> "" Then

                            Dim ipiDouble As Double
                            ' The rules run in an ElseIf chain, so at most one message is logged
                            ' per field. A non-numeric value reports the raw text, while the later
                            ' rules report the parsed number. TryParse uses the current culture,
                            ' so the decimal separator must match it.
                            If Not Double.TryParse(ipi, ipiDouble) Then
                                msgLogAux.AppendLine(String.Format("{0}PorcIPI deve ser numérico ('{1}').", {tab, ipi}))
                            ElseIf ipiDouble < 0 Then
                                msgLogAux.AppendLine(String.Format("{0}PorcIPI não pode ser negativo ('{1}').", {tab, ipiDouble}))
                            ElseIf ipiDouble >= 100 Then
                                ' Percentages must fall in the range 0 inclusive to 100 exclusive.
                                ' For example, 99.9 passes and 100 is logged.
                                msgLogAux.AppendLine(String.Format("{0}PorcIPI não pode ser igual ou superior a 100% ('{1}').", {tab, ipiDouble}))
                            End If

                        End If

                    End If

                    If tabela.Columns.Contains("ValorIPI") Then

                        Dim valorIPI = Trim(CStr(.Item("ValorIPI") & ""))

                        If valorIPI <> "" Then

                            Dim valorIPIDouble As Double
                            If Not Double.TryParse(valorIPI, valorIPIDouble) Then
                                msgLogAux.AppendLine(String.Format("{0}ValorIPI deve ser numérico ('{1}').", {tab, valorIPI}))
                            ElseIf valorIPIDouble < 0 Then
                                msgLogAux.AppendLine(String.Format("{0}ValorIPI não pode ser negativo ('{1}').", {tab, valorIPIDouble}))
                            ElseIf valorIPIDouble >= precoValorItemCompa Then
                                msgLogAux.AppendLine(String.Format("{0}ValorIPI ({1}) não pode ser igual ou maior que o preço unitário ({2}).", {tab, valorIPIDouble, precoValorItemCompa}))
                            End If

                        End If

                    End If

                    If tabela.Columns.Contains("PorcICMS") Then

                        Dim icms = Trim(CStr(.Item("PorcICMS") & ""))

                        If icms <> "" Then

                            Dim icmsDouble As Double
                            If Not Double.TryParse(icms, icmsDouble) Then
                                msgLogAux.AppendLine(String.Format("{0}PorcICMS deve ser numérico ('{1}').", {tab, icms}))
                            ElseIf icmsDouble < 0 Then
                                msgLogAux.AppendLine(String.Format("{0}PorcICMS não pode ser negativo ('{1}').", {tab, icmsDouble}))
                            ElseIf icmsDouble >= 100 Then
                                msgLogAux.AppendLine(String.Format("{0}PorcICMS não pode ser igual ou superior a 100% ('{1}').", {tab, icmsDouble}))
                            End If

                        End If

                    End If

                    If tabela.Columns.Contains("ValorICMS") Then

                        Dim valorICMS = Trim(CStr(.Item("ValorICMS") & ""))

                        If valorICMS <> "" Then

                            Dim valorICMSDouble As Double
                            If Not Double.TryParse(valorICMS, valorICMSDouble) Then
                                msgLogAux.AppendLine(String.Format("{0}ValorICMS deve ser numérico ('{1}').", {tab, valorICMS}))
                            ElseIf valorICMSDouble < 0 Then
                                msgLogAux.AppendLine(String.Format("{0}ValorICMS não pode ser negativo ('{1}').", {tab, valorICMSDouble}))
                            ElseIf valorICMSDouble >= precoValorItemCompa Then
                                msgLogAux.AppendLine(String.Format("{0}ValorICMS ({1}) não pode ser igual ou maior que o preço unitário ({2}).", {tab, valorICMSDouble, precoValorItemCompa}))
                            End If

                        End If

                    End If

                    ' The supplier address is queried only when at least one differential ICMS
                    ' field is filled. This keeps the lookup off rows that do not use it.
                    If (tabela.Columns.Contains("PorcDifICMS") AndAlso Trim(CStr(.Item("PorcDifICMS") & "")) <> "") OrElse
                        (tabela.Columns.Contains("ValorDifICMS") AndAlso Trim(CStr(.Item("ValorDifICMS") & "")) <> "") Then

                        ' The address is looked up by the supplier code. Its UF is used only when
                        ' the result is not Nothing and has at least one row.
                        objPessoaEndereco = objPessoa.ConsultarEnderecoPessoasPorChave(fornecedor, 0)

                        'Popula a variavel com o retorno do banco apenas se contiver endereço do fornecedor
                        If Not objPessoaEndereco Is Nothing AndAlso objPessoaEndereco.RowCount > 0 Then
                            ' If no address is found, ufPessoa stays an empty string. In that case
                            ' the comparison below matches only when ufLista is also empty.
                            ufPessoa = objPessoaEndereco.UF_pend
                        End If

                        ' A differential rate only makes sense between different states. Equal UFs
                        ' therefore log a single message, regardless of whether one or both
                        ' differential fields were filled.
                        If ufPessoa = ufLista Then
                            msgLogAux.AppendLine(String.Format("{0}O diferencial de alíquota de ICMS não pode ser informado. UF de entrega e do fornecedor são as mesmas, ou não estão preenchidas corretamente.", {tab}))
                        End If
                    End If

                    ' The differential fields are still format-checked after the UF rule. The same
                    ' row can therefore receive both the UF message and a numeric or range
                    ' message.
                    If tabela.Columns.Contains("PorcDifICMS") Then

                        Dim porcDifICMS = Trim(CStr(.Item("PorcDifICMS") & ""))

                        If porcDifICMS <> "" Then

                            Dim porcDifICMSDouble As Double
                            If Not Double.TryParse(porcDifICMS, porcDifICMSDouble) Then
                                msgLogAux.AppendLine(String.Format("{0}PorcDifICMS deve ser numérico ('{1}').", {tab, porcDifICMS}))
                            ElseIf porcDifICMSDouble < 0 Then
                                msgLogAux.AppendLine(String.Format("{0}PorcDifICMS não pode ser negativo ('{1}').", {tab, porcDifICMSDouble}))
                            ElseIf porcDifICMSDouble >= 100 Then
                                msgLogAux.AppendLine(String.Format("{0}PorcDifICMS não pode ser igual ou superior a 100% ('{1}').", {tab, porcDifICMSDouble}))
                            End If

                        End If

                    End If

                    If tabela.Columns.Contains("ValorDifICMS") Then

                        Dim valorDifICMS = Trim(CStr(.Item("ValorDifICMS") & ""))

                        If valorDifICMS <> "" Then

                            Dim valorDifICMSDouble As Double
                            ' This follows the same pattern as ValorIPI and ValorICMS: the value
                            ' must be numeric, non-negative and strictly below the unit price read
                            ' at the start.
                            If Not Double.TryParse(valorDifICMS, valorDifICMSDouble) Then
                                msgLogAux.AppendLine(String.Format("{0}ValorDifICMS deve ser numérico ('{1}').", {tab, valorDifICMS}))
                            ElseIf valorDifICMSDouble < 0 Then
                                msgLogAux.AppendLine(String.Format("{0}ValorDifICMS não pode ser negativo ('{1}').", {tab, valorDifICMSDouble}))
                            ElseIf valorDifICMSDouble >= precoValorItemCompa Then
                                msgLogAux.AppendLine(String.Format("{0}ValorDifICMS ({1}) não pode ser igual ou maior que o preço unitário ({2}).", {tab, valorDifICMSDouble, precoValorItemCompa}))
                            End If

                        End If

                    End If

                End With

            End With

        Catch ex As Exception
            ' A bare Throw rethrows the exception unchanged, keeping its original stack trace.
            ' Unexpected failures, such as those from the address lookup, therefore propagate to
            ' the caller instead of being logged.
            Throw
        End Try

    End Sub

#End Region

End Class
