' Checks imported account/tax rows for one company and product before they are stored. It walks
' the rows one by one and consults personalization, unit detail, tax type, person, bank account
' and pending-sale lookups for each. Problems of one kind go into one slot of a 31-entry text
' array, and each slot holds a heading followed by one line per affected row. After the walk, the
' rows are copied into a DataTable and grouped to find repeated entries, and the filled slots are
' then joined in slot order into the returned message. The walk rewrites the exercise year in the
' caller's recordset, and the grouping relies on that rewrite having already happened.
Imports Talledex.UAU.Repositorio

Partial Public Class GerPersonalizacoes

    ''' <summary>
    ''' Validates imported account/tax records for one company and product. A missing
    ''' personalization number, an unknown personalization, a missing detail row or a missing type
    ''' stops at once with that single message. Every other problem is collected per kind and
    ''' returned together, with sucesso False.
    ''' </summary>
    Public Function ValidarDadosImpotContaTributo(rsContaTributos As UAUADODB.Recordset,
                                                  rsPersonalizacao As UAUADODB.Recordset,
                                                  Empresa As Int16,
                                                  Produto As Int32) As ResultadoExecucao

        ' This default result is what the caller gets when no row reaches the inscription format
        ' check. Otherwise it is replaced by the object that check returns.
        Dim resultado As New ResultadoExecucao()
        ' Reassigned for each row by the personalization lookup. Its Obra_unid is read later for
        ' the pending-sale check of the same row.
        Dim IdUnidPer As UnidadePer = New UnidadePer()
        Dim IdEmpresas As Empresas = New Empresas()
        Dim IGerEmpresas As GerEmpresas = New GerEmpresas()
        Dim IGerBanco As GerBanco = New GerBanco()
        Dim IGerPessoas As GerPessoas = New GerPessoas()
        Dim IPessoas As Pessoas = New Pessoas()
        ' Declared with upper bound 30, so the slots are 0 through 30. The slot index fixes where
        ' a kind appears in the final message. For example, two rows without a description leave
        ' slot 5 holding its heading plus two "Empresa: ... Personalização: ..." lines.
        Dim phrase(30) As String
        Dim IPhrase As String
        Dim cont As Integer
        ' One instance is reused for every row. Each LoadByPrimaryKey call reloads it for the
        ' current row's type.
        Dim dadosTipoContaTributo As TipoContaTributo = New TipoContaTributo()
        Dim IGerVenda As GerVenda = New GerVenda()
        Dim dadosVenda As GerVenda.VendaPendente = New GerVenda.VendaPendente()
        ' Reused across rows in the same way. The load in the loop replaces its contents with the
        ' current row's detail.
        Dim dadosUnidadeDetalhe = New UnidadeDetalhe()
        ' Left empty until the loop ends. It then receives the rows, including the rewritten
        ' exercise years, for the duplicate grouping.
        Dim DttData As New DataTable
        Try
            resultado.sucesso = True
            ' With an empty recordset, the loop and the duplicate check are skipped and the method
            ' returns with sucesso True.
            If rsContaTributos.EOF = False Then

                ' Each pass checks the current row and ends at MoveNext, unless one of the
                ' early-exit checks returns first.
                While rsContaTributos.EOF = False
                    ' Every later lookup and message is keyed on this number, so a blank one stops
                    ' the whole validation.
                    If Trim(rsContaTributos.Fields("NumPerUnid_ct").Value & "") = "" Then
                        If phrase(0) = "" Then
                            phrase(0) = " O número da personalização, é obrigatório para conta tributos:" & vbCrLf
                        End If
                        ' The message is the heading alone, because a row without a number has
                        ' nothing else to identify it.
                        resultado.Mensagem = phrase(0)
                        resultado.sucesso = False
                        Return resultado
                    End If

                    ' The lookup uses company, product and the row's personalization number. Its
                    ' result is also the source of the construction (Obra_unid) used near the end
                    ' of the row.
                    IdUnidPer = ConsultarUnidadePerPorChave(Empresa, Produto, rsContaTributos.Fields("NumPerUnid_ct").Value)

                    ' Unknown personalization ends validation at once. The returned message holds
                    ' only this entry, and any problems already collected for earlier records are
                    ' not included.
                    If IdUnidPer.DefaultView.EOF Then
                        If phrase(1) = "" Then
                            ' Appending phrase(1) to the heading adds nothing here, because the
                            ' slot is still empty, so the slot becomes just the heading.
                            phrase(1) = " A personalizaçao informada não existe:" & vbCrLf & phrase(1)
                        End If
                        ' Each affected row adds one line in this form. For example, company 1,
                        ' product 5 and personalization 12 give "Empresa: 1 Produto: 5
                        ' Personalização: 12".
                        phrase(1) = phrase(1) & "Empresa: " & Empresa & " Produto: " & Produto & " Personalização: " & rsContaTributos.Fields("NumPerUnid_ct").Value & vbCrLf

                        resultado.Mensagem = phrase(1)
                        resultado.sucesso = False
                        Return resultado
                    End If

                    ' The detail row is keyed by company, personalization and product, in that
                    ' order.
                    dadosUnidadeDetalhe.LoadByPrimaryKey(Empresa, rsContaTributos.Fields("NumPerUnid_ct").Value, Produto)

                    ' An EOF view means the primary-key load found no detail row for this
                    ' personalization.
                    If dadosUnidadeDetalhe.DefaultView.EOF Then

                        ' When the detail row is not in the database, it may instead come from the
                        ' personalization recordset imported alongside. The value is concatenated
                        ' unquoted into the filter, so it has to be numeric.
                        rsPersonalizacao.Filter = "NumPer_udt = " & rsContaTributos.Fields("NumPerUnid_ct").Value
                        ' Requery is called right after the filter changes, and RecordCount is
                        ' read only after it.
                        rsPersonalizacao.Requery()

                        ' A count of zero or less, which also covers -1, means neither the
                        ' database nor the imported personalization rows hold this number. For
                        ' example, filter "NumPer_udt = 12" with no matching row lands here.
                        If rsPersonalizacao.RecordCount <= 0 Then
                            If phrase(1) = "" Then
                                ' Slot 1 is always empty at this point, because every other use of
                                ' it returns at once. The message therefore carries this heading
                                ' and the current row only.
                                phrase(1) = "Não possui dados da unidade detalhe cadastrada, não é possível cadastrar a conta/tributo para as seguintes personalizações: " & vbCrLf
                            End If
                            phrase(1) = phrase(1) & "Empresa: " & Empresa & " Produto: " & Produto & " Personalização: " & rsContaTributos.Fields("NumPerUnid_ct").Value & vbCrLf

                            resultado.Mensagem = phrase(1)
                            resultado.sucesso = False
                            Return resultado
                        Else
                            ' Clears the filter only on this branch so the caller gets the full
                            ' personalization recordset back.
                            rsPersonalizacao.Filter = ""
                            ' The filter is cleared and the recordset requeried in the same order
                            ' used when the filter was set.
                            rsPersonalizacao.Requery()
                        End If
                    End If

                    ' A blank type ends validation immediately. Mensagem gets only slot 2, so
                    ' problems gathered for earlier rows are not in it.
                    If Trim(rsContaTributos.Fields("Tipo_ct").Value & "") = "" Then
                        If phrase(2) = "" Then
                            phrase(2) = "As seguintes personalizações não possuem tipo de conta tributo:" & vbCrLf
                        End If
                        phrase(2) = phrase(2) & "Empresa: " & Empresa & " Produto: " & Produto & " Personalização: " & rsContaTributos.Fields("NumPerUnid_ct").Value & vbCrLf
                        resultado.Mensagem = phrase(2)
                        resultado.sucesso = False
                        Return resultado
                    ElseIf Not IsNumeric(rsContaTributos.Fields("Tipo_ct").Value) Or rsContaTributos.Fields("Tipo_ct").Value < 0 Then
                        If phrase(3) = "" Then
                            phrase(3) = "O tipo de conta tributo para seguintes personalizações é inválido:" & vbCrLf
                        End If
                        phrase(3) = phrase(3) & "Empresa: " & Empresa & " Produto: " & Produto & " Personalização: " & rsContaTributos.Fields("NumPerUnid_ct").Value & vbCrLf
                    End If

                    ' The type is converted to a Byte key for the lookup. When no type row exists,
                    ' every later check for this row is skipped, from description down to the
                    ' pending-sale check.
                    If Not dadosTipoContaTributo.LoadByPrimaryKey(CByte(rsContaTributos.Fields("Tipo_ct").Value)) Then
                        If phrase(4) = "" Then
                            phrase(4) = "O tipo de conta tributo informado para as seguintes personalizações não existe:" & vbCrLf
                        End If
                        phrase(4) = phrase(4) & "Empresa: " & Empresa & " Produto: " & Produto & " Personalização: " & rsContaTributos.Fields("NumPerUnid_ct").Value & vbCrLf
                    Else

                        ' A blank description and an over-long one are mutually exclusive kinds.
                        ' Length is measured after trimming, so a 251-character text goes to slot
                        ' 6, while 250 characters pass.
                        If Trim(rsContaTributos.Fields("Descr_ct").Value & "") = "" Then
                            If phrase(5) = "" Then
                                phrase(5) = "As seguintes personalizações não possuem descrição:" & vbCrLf
                            End If
                            phrase(5) = phrase(5) & "Empresa: " & Empresa & " Produto: " & Produto & " Personalização: " & rsContaTributos.Fields("NumPerUnid_ct").Value & vbCrLf
                        ElseIf Len(Trim(rsContaTributos.Fields("Descr_ct").Value & "")) > 250 Then
                            If phrase(6) = "" Then
                                phrase(6) = "A quantidade de caracteres informada para descrição deve ser 250 para seguintes personalizações:" & vbCrLf
                            End If
                            phrase(6) = phrase(6) & "Empresa: " & Empresa & " Produto: " & Produto & " Personalização: " & rsContaTributos.Fields("NumPerUnid_ct").Value & vbCrLf
                        End If

                        ' When the inscription is blank, neither the length rule nor the format
                        ' validation runs for this row.
                        If Trim(rsContaTributos.Fields("Inscricao_ct").Value & "") = "" Then
                            If phrase(7) = "" Then
                                phrase(7) = "As seguintes personalizações não possuem inscrição:" & vbCrLf
                            End If
                            phrase(7) = phrase(7) & "Empresa: " & Empresa & " Produto: " & Produto & " Personalização: " & rsContaTributos.Fields("NumPerUnid_ct").Value & vbCrLf
                        Else

                            ' The limit is 30 characters after trimming. The format check below
                            ' still runs when the length check fails.
                            If Len(Trim(rsContaTributos.Fields("Inscricao_ct").Value & "")) > 30 Then
                                If phrase(8) = "" Then
                                    phrase(8) = "A quantidade de caracteres informada para inscrição deve ser 30 para seguintes personalizações:" & vbCrLf
                                End If
                                phrase(8) = phrase(8) & "Empresa: " & Empresa & " Produto: " & Produto & " Personalização: " & rsContaTributos.Fields("NumPerUnid_ct").Value & vbCrLf
                            End If

                            ' Replaces resultado with the ValidarCodigo result. This object is the
                            ' one returned at the end. When no problem is collected, the method
                            ' returns whatever the last ValidarCodigo call produced, and its
                            ' sucesso is then True.
                            resultado = MetodosGerais.ValidarCodigo(CStr(rsContaTributos.Fields("Inscricao_ct").Value), True, "", True)

                            ' A failed check stays in resultado. Because slot 9 is now filled, the
                            ' final block overwrites this object's Mensagem with the joined text.
                            If Not resultado.sucesso Then
                                If phrase(9) = "" Then
                                    phrase(9) = "A inscrição informado nas seguintes personalização é inválida:" & vbCrLf
                                End If
                                phrase(9) = phrase(9) & "Empresa: " & Empresa & " Produto: " & Produto & " Personalização: " & rsContaTributos.Fields("NumPerUnid_ct").Value & vbCrLf
                            End If

                        End If

                        ' The holder is optional. When given, it must be numeric and match an
                        ' active person.
                        If Trim(rsContaTributos.Fields("Titular").Value & "") <> "" Then
                            ' Non-numeric text such as "12A" fails here before any person lookup
                            ' is attempted.
                            If Not IsNumeric(rsContaTributos.Fields("Titular").Value) Then
                                If phrase(10) = "" Then
                                    phrase(10) = "O titular informado para as seguintes personalizações é inválido" & vbCrLf
                                End If
                                phrase(10) = phrase(10) & "Empresa: " & Empresa & " Produto: " & Produto & " Personalização: " & rsContaTributos.Fields("NumPerUnid_ct").Value & vbCrLf
                            ElseIf IGerPessoas.ConsultarPessoasAtivaPorChave(rsContaTributos.Fields("Titular").Value).DefaultView.EOF Then
                                If phrase(11) = "" Then
                                    phrase(11) = "O titular informado para as seguintes personalizações não existe:" & vbCrLf
                                End If
                                phrase(11) = phrase(11) & "Empresa: " & Empresa & " Produto: " & Produto & " Personalização: " & rsContaTributos.Fields("NumPerUnid_ct").Value & vbCrLf
                            End If
                        End If

                        ' Bank data is all-or-nothing: filling any one of company, bank number or
                        ' account makes all three required.
                        If (Trim(rsContaTributos.Fields("EmpresaBanco_ct").Value & "") <> "") Or (Trim(rsContaTributos.Fields("NumeroBanco_ct").Value & "") <> "") _
                            Or (Trim(rsContaTributos.Fields("ContaBanco_ct").Value & "") <> "") Then
                            ' Each missing bank field is recorded separately. For example, a row
                            ' with only ContaBanco_ct filled is added to both slot 12 and slot 13.
                            If Trim(rsContaTributos.Fields("EmpresaBanco_ct").Value & "") = "" Then
                                If phrase(12) = "" Then
                                    phrase(12) = "As seguintes personalizações não possuem empresa de pagamento:" & vbCrLf
                                End If
                                phrase(12) = phrase(12) & "Empresa: " & Empresa & " Produto: " & Produto & " Personalização: " & rsContaTributos.Fields("NumPerUnid_ct").Value & vbCrLf
                            End If
                            ' Same presence rule, applied to the bank number.
                            If Trim(rsContaTributos.Fields("NumeroBanco_ct").Value & "") = "" Then
                                If phrase(13) = "" Then
                                    phrase(13) = "As seguintes personalizações não possuem banco de pagamento:" & vbCrLf
                                End If
                                phrase(13) = phrase(13) & "Empresa: " & Empresa & " Produto: " & Produto & " Personalização: " & rsContaTributos.Fields("NumPerUnid_ct").Value & vbCrLf
                            End If
                            ' Same presence rule, applied to the account.
                            If Trim(rsContaTributos.Fields("ContaBanco_ct").Value & "") = "" Then
                                If phrase(14) = "" Then
                                    phrase(14) = "As seguintes personalizações não possuem conta de pagamento:" & vbCrLf
                                End If
                                phrase(14) = phrase(14) & "Empresa: " & Empresa & " Produto: " & Produto & " Personalização: " & rsContaTributos.Fields("NumPerUnid_ct").Value & vbCrLf
                            End If
                            ' The account lookup runs only when none of the three bank fields is
                            ' DBNull. AndAlso stops the call when any of them is null.
                            If Not IsDBNull(rsContaTributos.Fields("EmpresaBanco_ct").Value) And Not IsDBNull(rsContaTributos.Fields("NumeroBanco_ct").Value) _
                                And Not IsDBNull(rsContaTributos.Fields("ContaBanco_ct").Value) _
                                AndAlso IsNothing(IGerBanco.ConsultaContaCorrente(rsContaTributos.Fields("EmpresaBanco_ct").Value,
                                                            rsContaTributos.Fields("NumeroBanco_ct").Value,
                                                            rsContaTributos.Fields("ContaBanco_ct").Value)) Then
                                ' A Nothing result from ConsultaContaCorrente means no matching
                                ' account. A blank but non-null field still passes the DBNull
                                ' tests, so the lookup also runs with that blank value.
                                If phrase(15) = "" Then
                                    phrase(15) = "A conta corrente informada para as personalizações não existe:" & vbCrLf
                                End If
                                phrase(15) = phrase(15) & "Empresa: " & Empresa & " Produto: " & Produto & " Personalização: " & rsContaTributos.Fields("NumPerUnid_ct").Value & vbCrLf
                            End If
                        End If

                        ' Null and out-of-range values share one message, and only 0 and 1 are
                        ' accepted.
                        If IsDBNull(rsContaTributos.Fields("Apresentar_ct").Value) Then
                            ' DBNull has its own branch. The Or chain below evaluates every
                            ' comparison, so it is only ever reached with a non-null value.
                            If phrase(16) = "" Then
                                phrase(16) = "O valor informado para apresentar comprovante para as personalizações é inválido, só são aceitos os valores 1(sim) ou 0(Não):" & vbCrLf
                            End If
                            phrase(16) = phrase(16) & "Empresa: " & Empresa & " Produto: " & Produto & " Personalização: " & rsContaTributos.Fields("NumPerUnid_ct").Value & vbCrLf
                        ElseIf Trim(rsContaTributos.Fields("Apresentar_ct").Value & "") = "" Or Not IsNumeric(rsContaTributos.Fields("Apresentar_ct").Value) _
                            Or rsContaTributos.Fields("Apresentar_ct").Value < 0 _
                            Or rsContaTributos.Fields("Apresentar_ct").Value > 1 Then
                            ' For example, "2" fails the upper bound and "sim" fails the numeric
                            ' test. Both add the row to slot 16.
                            If phrase(16) = "" Then
                                phrase(16) = "O valor informado para apresentar comprovante para as personalizações é inválido, só são aceitos os valores 1(sim) ou 0(Não):" & vbCrLf
                            End If
                            phrase(16) = phrase(16) & "Empresa: " & Empresa & " Produto: " & Produto & " Personalização: " & rsContaTributos.Fields("NumPerUnid_ct").Value & vbCrLf
                        End If

                        ' Same rule as Apresentar_ct: only 0 or 1, and null counts as invalid.
                        If IsDBNull(rsContaTributos.Fields("RespFixo_ct").Value) Then
                            ' As with Apresentar_ct, the null case is separated so that the Or
                            ' chain only sees non-null values.
                            If phrase(17) = "" Then
                                phrase(17) = "O valor informado para responsável pelo pagamento para as personalizações é inválido, só são aceitos os valores 1(sim) ou 0(Não):" & vbCrLf
                            End If
                            phrase(17) = phrase(17) & "Empresa: " & Empresa & " Produto: " & Produto & " Personalização: " & rsContaTributos.Fields("NumPerUnid_ct").Value & vbCrLf
                        ElseIf Trim(rsContaTributos.Fields("RespFixo_ct").Value & "") = "" Or Not IsNumeric(rsContaTributos.Fields("RespFixo_ct").Value) _
                            Or rsContaTributos.Fields("RespFixo_ct").Value < 0 _
                            Or rsContaTributos.Fields("RespFixo_ct").Value > 1 Then
                            ' Values such as 2, -1 or non-numeric text land here and are recorded
                            ' in slot 17.
                            If phrase(17) = "" Then
                                phrase(17) = "O valor informado para responsável pelo pagamento para as personalizações é inválido, só são aceitos os valores 1(sim) ou 0(Não):" & vbCrLf
                            End If
                            phrase(17) = phrase(17) & "Empresa: " & Empresa & " Produto: " & Produto & " Personalização: " & rsContaTributos.Fields("NumPerUnid_ct").Value & vbCrLf
                        End If

                        ' Filling any of TotalParcelas, Vencimento or Valor makes the whole
                        ' schedule group required. That group is exercise year, installments, due
                        ' date, amount, Responsavel, Pagador, GerarProcesso and Situacao. When all
                        ' three are empty, the whole group is skipped.
                        If Trim(rsContaTributos.Fields("TotalParcelas").Value & "") <> "" Or Trim(rsContaTributos.Fields("Vencimento").Value & "") <> "" Or Trim(rsContaTributos.Fields("Valor").Value & "") <> "" Then
                            ' A missing exercise year is reported, but the installment, due date
                            ' and amount checks still run for the same row.
                            If Trim(rsContaTributos.Fields("AnoExercicio").Value & "") = "" Then
                                If phrase(18) = "" Then
                                    phrase(18) = "As seguintes personalizações não possuem o ano de exercício:" & vbCrLf
                                End If
                                phrase(18) = phrase(18) & "Empresa: " & Empresa & " Produto: " & Produto & " Personalização: " & rsContaTributos.Fields("NumPerUnid_ct").Value & vbCrLf
                            ElseIf Not IsDate(rsContaTributos.Fields("AnoExercicio").Value) Then
                                If Not IsNumeric(rsContaTributos.Fields("AnoExercicio").Value) Then
                                    If Len(rsContaTributos.Fields("AnoExercicio").Value) <> 4 Then
                                        If phrase(19) = "" Then
                                            phrase(19) = "O ano de exercício informada para as seguintes personalizações é inválida:" & vbCrLf
                                        End If
                                        phrase(19) = phrase(19) & "Empresa: " & Empresa & " Produto: " & Produto & " Personalização: " & rsContaTributos.Fields("NumPerUnid_ct").Value & vbCrLf
                                    Else
                                        ' A 4-character non-numeric value is prefixed as is,
                                        ' without further checking.
                                        rsContaTributos.Fields("AnoExercicio").Value = "01/01/" & rsContaTributos.Fields("AnoExercicio").Value
                                    End If
                                Else
                                    ' This writes into the caller's recordset, so the caller sees
                                    ' the rewritten year after the call returns.
                                    rsContaTributos.Fields("AnoExercicio").Value = "01/01/" & rsContaTributos.Fields("AnoExercicio").Value
                                End If
                            Else
                                ' Only the year of a full date is kept, so day and month never
                                ' affect the duplicate key.
                                rsContaTributos.Fields("AnoExercicio").Value = "01/01/" & Year(CDate(rsContaTributos.Fields("AnoExercicio").Value))
                            End If
                            ' The count must be numeric and above zero. For example, "0" goes to
                            ' slot 21 and "3" passes.
                            If Trim(rsContaTributos.Fields("TotalParcelas").Value & "") = "" Then
                                If phrase(20) = "" Then
                                    phrase(20) = "As seguintes personalizações não possuem total de parcela:" & vbCrLf
                                End If
                                phrase(20) = phrase(20) & "Empresa: " & Empresa & " Produto: " & Produto & " Personalização: " & rsContaTributos.Fields("NumPerUnid_ct").Value & vbCrLf
                            ElseIf Not IsNumeric(rsContaTributos.Fields("TotalParcelas").Value) _
                                Or rsContaTributos.Fields("TotalParcelas").Value <= 0 Then
                                If phrase(21) = "" Then
                                    phrase(21) = "O total de parcela informada para seguintes personalizações é inválida:" & vbCrLf
                                End If
                                phrase(21) = phrase(21) & "Empresa: " & Empresa & " Produto: " & Produto & " Personalização: " & rsContaTributos.Fields("NumPerUnid_ct").Value & vbCrLf
                            End If
                            ' The due date only has to parse as a date. Its range is not checked.
                            If Trim(rsContaTributos.Fields("Vencimento").Value & "") = "" Then
                                If phrase(22) = "" Then
                                    phrase(22) = "As seguintes personalizações não possuem data de vencimento:" & vbCrLf
                                End If
                                phrase(22) = phrase(22) & "Empresa: " & Empresa & " Produto: " & Produto & " Personalização: " & rsContaTributos.Fields("NumPerUnid_ct").Value & vbCrLf
                            ElseIf Not IsDate(rsContaTributos.Fields("Vencimento").Value) Then
                                If phrase(23) = "" Then
                                    phrase(23) = "A data de vencimento informada para as seguintes personalizações é inválida:" & vbCrLf
                                End If
                                phrase(23) = phrase(23) & "Empresa: " & Empresa & " Produto: " & Produto & " Personalização: " & rsContaTributos.Fields("NumPerUnid_ct").Value & vbCrLf
                            End If
                            ' The amount must be numeric and strictly positive, so a zero amount
                            ' is recorded in slot 25.
                            If Trim(rsContaTributos.Fields("Valor").Value & "") = "" Then
                                If phrase(24) = "" Then
                                    phrase(24) = "As seguintes personalizações não possuem valor:" & vbCrLf
                                End If
                                phrase(24) = phrase(24) & "Empresa: " & Empresa & " Produto: " & Produto & " Personalização: " & rsContaTributos.Fields("NumPerUnid_ct").Value & vbCrLf
                            ElseIf Not IsNumeric(rsContaTributos.Fields("Valor").Value) _
                                Or rsContaTributos.Fields("Valor").Value <= 0 Then
                                If phrase(25) = "" Then
                                    phrase(25) = "O valor informada para seguintes personalizações é inválido:" & vbCrLf
                                End If
                                phrase(25) = phrase(25) & "Empresa: " & Empresa & " Produto: " & Produto & " Personalização: " & rsContaTributos.Fields("NumPerUnid_ct").Value & vbCrLf
                            End If
                            ' The accepted codes are 0, 1 and 2, and null is treated as invalid.
                            If IsDBNull(rsContaTributos.Fields("Responsavel").Value) Then
                                ' As with the other coded fields, DBNull is checked before the
                                ' range test so that the Or chain gets a value.
                                If phrase(26) = "" Then
                                    phrase(26) = "O valor informada para responsável para as seguintes personalizações é inválido, só são aceitos os valores 0(Empreendedor/Locador), 1(Comprador/Locatário) ou 2(Empresa):" & vbCrLf
                                End If
                                phrase(26) = phrase(26) & "Empresa: " & Empresa & " Produto: " & Produto & " Personalização: " & rsContaTributos.Fields("NumPerUnid_ct").Value & vbCrLf
                            ElseIf Not IsNumeric(rsContaTributos.Fields("Responsavel").Value) _
                                Or rsContaTributos.Fields("Responsavel").Value < 0 _
                                Or rsContaTributos.Fields("Responsavel").Value > 2 Then
                                If phrase(26) = "" Then
                                    phrase(26) = "O valor informada para responsável para as seguintes personalizações é inválido, só são aceitos os valores 0(Empreendedor/Locador), 1(Comprador/Locatário) ou 2(Empresa):" & vbCrLf
                                End If
                                phrase(26) = phrase(26) & "Empresa: " & Empresa & " Produto: " & Produto & " Personalização: " & rsContaTributos.Fields("NumPerUnid_ct").Value & vbCrLf
                            ElseIf Trim(rsContaTributos.Fields("RespFixo_ct").Value & "") = "1" And rsContaTributos.Fields("Responsavel").Value = 1 Then
                                ' This runs only after the range check passes, so it sees a valid
                                ' code. When RespFixo_ct is "1", code 1 is rejected and only 0 or
                                ' 2 remain. For example, RespFixo_ct "1" with Responsavel 1 adds
                                ' the row to slot 27.
                                If phrase(27) = "" Then
                                    phrase(27) = "O valor informada para responsável para as seguintes personalizações é inválido, só são aceitos os valores 0(Empreendedor/Locador) ou 2(Empresa) quanto o empreendedor responsável pelo pagamento for igual 1:" & vbCrLf
                                End If
                                phrase(27) = phrase(27) & "Empresa: " & Empresa & " Produto: " & Produto & " Personalização: " & rsContaTributos.Fields("NumPerUnid_ct").Value & vbCrLf
                            End If
                            ' Pagador follows the same 0..2 rule as Responsavel.
                            If IsDBNull(rsContaTributos.Fields("Pagador").Value) Then
                                ' Null and out-of-range payers share slot 28 and its heading.
                                If phrase(28) = "" Then
                                    phrase(28) = "O valor informada para o pagador para as seguintes personalizações é inválido, só são aceitos os valores 0(Empreendedor/Locador), 1(Comprador/Locatário) ou 2(Empresa):" & vbCrLf
                                End If
                                phrase(28) = phrase(28) & "Empresa: " & Empresa & " Produto: " & Produto & " Personalização: " & rsContaTributos.Fields("NumPerUnid_ct").Value & vbCrLf
                            ElseIf Not IsNumeric(rsContaTributos.Fields("Pagador").Value) _
                                Or rsContaTributos.Fields("Pagador").Value < 0 _
                                Or rsContaTributos.Fields("Pagador").Value > 2 Then
                                If phrase(28) = "" Then
                                    phrase(28) = "O valor informada para o pagador para as seguintes personalizações é inválido, só são aceitos os valores 0(Empreendedor/Locador), 1(Comprador/Locatário) ou 2(Empresa):" & vbCrLf
                                End If
                                phrase(28) = phrase(28) & "Empresa: " & Empresa & " Produto: " & Produto & " Personalização: " & rsContaTributos.Fields("NumPerUnid_ct").Value & vbCrLf
                            End If
                            ' GerarProcesso is compared with the Boolean values True and False,
                            ' not with 0 and 1 as numbers.
                            If IsDBNull(rsContaTributos.Fields("GerarProcesso").Value) Then
                                If phrase(29) = "" Then
                                    phrase(29) = "O valor informada para gerar processo para as seguintes personalizações é inválido, só são aceitos os valores 0(Não) e 1(Sim)  :" & vbCrLf
                                End If
                                phrase(29) = phrase(29) & "Empresa: " & Empresa & " Produto: " & Produto & " Personalização: " & rsContaTributos.Fields("NumPerUnid_ct").Value & vbCrLf
                            ElseIf rsContaTributos.Fields("GerarProcesso").Value <> True And rsContaTributos.Fields("GerarProcesso").Value <> False Then
                                If phrase(29) = "" Then
                                    phrase(29) = "O valor informada para gerar processo para as seguintes personalizações é inválido, só são aceitos os valores 0(Não) e 1(Sim)  :" & vbCrLf
                                End If
                                phrase(29) = phrase(29) & "Empresa: " & Empresa & " Produto: " & Produto & " Personalização: " & rsContaTributos.Fields("NumPerUnid_ct").Value & vbCrLf
                            End If
                            ' Situacao gets no numeric test, only the null check and the range
                            ' test from 0 to 1.
                            If IsDBNull(rsContaTributos.Fields("Situacao").Value) Then
                                If phrase(29) = "" Then
                                    phrase(29) = "O valor informada para situação para as seguintes personalizações é inválido, só são aceitos os valores 0(A Pagar) e 1(Pago)  :" & vbCrLf
                                End If
                                phrase(29) = phrase(29) & "Empresa: " & Empresa & " Produto: " & Produto & " Personalização: " & rsContaTributos.Fields("NumPerUnid_ct").Value & vbCrLf
                            ElseIf rsContaTributos.Fields("Situacao").Value < 0 _
                                    Or rsContaTributos.Fields("Situacao").Value > 1 Then
                                If phrase(29) = "" Then
                                    phrase(29) = "O valor informada para situação para as seguintes personalizações é inválido, só são aceitos os valores 0(A Pagar) e 1(Pago)  :" & vbCrLf
                                End If
                                phrase(29) = phrase(29) & "Empresa: " & Empresa & " Produto: " & Produto & " Personalização: " & rsContaTributos.Fields("NumPerUnid_ct").Value & vbCrLf
                            End If
                        End If
                        ' The pending-sale check runs for every row whose type exists, whether or
                        ' not the schedule fields were filled.
                        Dim dadosvendaHist = New DTOParmsVendaHistPendente()
                        dadosvendaHist.Empresa = Empresa
                        ' The construction comes from the personalization looked up for this row,
                        ' so that lookup must have succeeded, which the early return above
                        ' guarantees.
                        dadosvendaHist.Obra = IdUnidPer.Obra_unid
                        dadosvendaHist.CodigoProduto = Produto
                        dadosvendaHist.Personalizacao = rsContaTributos.Fields("NumPerUnid_ct").Value
                        dadosvendaHist.TipoValidacao = EnTipoValidacao.Contrato
                        ' A pending result adds the row to slot 30, which is the last group in the
                        ' final message.
                        If IGerVenda.VendaHistPendente(dadosvendaHist).Pendente Then
                            If phrase(30) = "" Then
                                phrase(30) = "Não será possível gravar alterações de contas/tributos para as seguintes personalização, porque ela foi usada em uma venda que está com manutenção pendente:" & vbCrLf
                            End If
                            phrase(30) = phrase(30) & "Empresa: " & Empresa & " Produto: " & Produto & " Personalização: " & rsContaTributos.Fields("NumPerUnid_ct").Value & vbCrLf
                        End If
                    End If

                    ' After the loop the recordset is at EOF.
                    rsContaTributos.MoveNext()
                End While
                ' The table is filled after all rewrites, so the duplicate check works on
                ' normalized years.
                Global.Talledex.UAU.DAL.UAUADODBUtil.PreencherComRecordset(DttData, rsContaTributos)


                ' Runs after the loop, so it sees the rewritten AnoExercicio values. This means
                ' "2023" and "15/03/2023" in two rows produce the same key. Rows with equal
                ' personalization, type, registration and exercise year form one group, and a
                ' count above 1 marks the group as duplicated. For example, two rows with 12 / 1 /
                ' "123" / "01/01/2023" give a count of 2. Field(Of T) needs the column types to
                ' match exactly: Int32, Byte and String.
                Dim resultadoQuery = From row In DttData
                           Group row By grupoPerson = New With {
          Key .NumPerson = row.Field(Of Int32)("NumPerUnid_ct"),
          Key .Tipo = row.Field(Of Byte)("Tipo_ct"),
          Key .Inscricao = row.Field(Of String)("Inscricao_ct"),
          Key .AnoExercicio = row.Field(Of String)("AnoExercicio")
        } Into Group Select New With {
                        .Personalizacao = grupoPerson,
                        .Quantidade = Group.Count(Function(x) x.Field(Of Int32)("NumPerUnid_ct") <> 0)
                        }


                ' Each grouped key is visited once. Quantidade counts only the group's rows whose
                ' personalization number is not 0.
                For Each person In resultadoQuery
                    ' A personalization with two duplicated groups is listed twice.
                    If Double.Parse(person.Quantidade.ToString()) > 1 Then
                        If phrase(11) = "" Then
                            phrase(11) = "Existem conta/tributo duplicados nas seguintes personalizações: " & vbCrLf
                        End If
                        phrase(11) = phrase(11) & "Empresa: " & Empresa & " Produto: " & Produto & " Personalização: " & person.Personalizacao.NumPerson & vbCrLf
                    End If
                Next


            End If
            ' Kinds are joined in index order, with a blank line between groups.
            Dim mensagem As String = ""
            ' UBound gives 30, so all 31 slots are visited in index order. For example, filled
            ' slots 5 and 9 produce slot 5's text, a blank line, then slot 9's text and a blank
            ' line.
            For cont = 0 To UBound(phrase)
                If phrase(cont) <> "" Then
                    mensagem = mensagem & phrase(cont) & vbCrLf
                End If
            Next
            ' Any collected problem turns the result into a failure, even when the last
            ' ValidarCodigo call succeeded.
            If mensagem <> "" Then
                ' This overrides the sucesso and Mensagem of whichever object resultado holds at
                ' this point, including one returned by ValidarCodigo.
                resultado.sucesso = False
                resultado.Mensagem = mensagem
            End If
        Catch ex As Exception
            ' Rethrows unchanged, so the caller receives the original exception and stack trace.
            Throw
        End Try
        ' The object returned may be the default result or the last ValidarCodigo result, with
        ' sucesso and Mensagem set by the block above.
        Return resultado
    End Function

End Class
