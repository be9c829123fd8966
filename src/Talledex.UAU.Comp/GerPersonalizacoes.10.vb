' Checks a batch of imported property-detail rows for one company and product, and returns a
' ResultadoExecucao whose Sucesso flag and Portuguese message tell the caller whether the batch
' may be saved. ValidarDadosImpotDetalheImovel walks rsPersonalizacao from its current row to EOF.
' For each row it confirms the number and the registered unit, then applies field rules, taking
' the contract-type rules from the stored detail row when one exists and from the imported row
' otherwise. Rental rows are cross-checked against rsProprietario and rsImpDepositario by
' filtering those sets to the current personalization and owner and clearing the filters
' afterwards. Problems go into numbered message slots, a duplicate-number count runs over a
' DataTable copy after the loop, and the slots are joined in index order; three conditions end the
' run at once with only their own message, and any exception is rethrown.
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DataAccessBasic
Imports Talledex.UAU.Repositorio
Imports System.Data.OleDb

Partial Public Class GerPersonalizacoes

#Region "Validações"

    ''' <summary>
    ''' Validações de dados da personalização do imposto detalhe do imóvel
    ''' </summary>
    Public Function ValidarDadosImpotDetalheImovel(empresa As Integer, produto As Integer, rsPersonalizacao As UAUADODB.Recordset, rsProprietario As UAUADODB.Recordset, rsImpDepositario As UAUADODB.Recordset) As ResultadoExecucao
        ' resultado is the only object handed back to the caller. Its Sucesso flag is raised
        ' before the loop. It is lowered either by one of the three early exits inside the loop
        ' or, after the loop, when the joined slot text is not empty. Its Mensagem is set on the
        ' same occasions and nowhere else.
        Dim resultado As New ResultadoExecucao
        ' objVenda is asked once per imported row whether the personalization has a pending sale.
        ' Only the Pendente flag of the returned object is read, and a True value adds the row to
        ' slot 2 without stopping the run.
        Dim objVenda As GerVenda = New GerVenda
        ' uniLocalidade serves only the CEP existence lookup. ConsultarCEP is called with the
        ' imported CEP, empty strings for the other four text arguments and False, and only
        ' whether the returned view is at EOF is read.
        Dim uniLocalidade As GerLocalidade = New GerLocalidade
        Dim uniBairro As Repositorio.Bairro = New Repositorio.Bairro
        Dim uniUnidPer As Repositorio.UnidadePer = New Repositorio.UnidadePer
        Dim pendente As New GerVenda.VendaPendente
        ' bem serves both person lookups in the loop, one for the responsible code and one for the
        ' captador code. Each call returns a fresh result, and only whether its DefaultView is at
        ' EOF decides if the code is reported.
        Dim bem As New GerPessoas
        Dim repPessoas As New Repositorio.Pessoas
        ' total receives the joined slot text after the loop. It is set to empty again just before
        ' the join, so its initial value plays no part in the result.
        Dim total As String = ""
        ' Each slot holds the message for one rule. The first hit writes the header line and every
        ' hit appends one "Empresa/Produto/Personalização" line. The final text joins the
        ' non-empty slots in index order, so the order of the message follows slot numbers, not
        ' the order of the checks. Indexes run 0 to 79, which makes 80 slots.
        Dim totais(79) As String
        ' linhas is the index of the final join, running over every slot from 0 to UBound(totais).
        Dim linhas As Integer
        ' uniEdificio is reused for every row. Only the Boolean result of LoadByPrimaryKey is
        ' read, so whatever an earlier row loaded has no effect on the check for a later row.
        Dim uniEdificio As Repositorio.Edificio = New Repositorio.Edificio
        ' uniFinalidade is reused the same way for the purpose code. A False result from its load
        ' sends the row to slot 15.
        Dim uniFinalidade As Repositorio.Finalidade = New Repositorio.Finalidade
        ' uniUnidadeDetalhe is loaded once per row by company, personalization number and product.
        ' Whether its view has a current row chooses between the update rules and the insert
        ' rules, and the multiproperty check near the end of the loop reads the same loaded row,
        ' so that check always refers to the current personalization.
        Dim uniUnidadeDetalhe As Repositorio.UnidadeDetalhe = New Repositorio.UnidadeDetalhe
        Dim objShopping As New GerShopping
        ' uniFatorLocalizacaoCrd is consulted only for contract type 5 rows, and only after the
        ' location code has passed the blank, numeric and non-negative tests, so its key is always
        ' a number of 0 or more.
        Dim uniFatorLocalizacaoCrd As Repositorio.FatorLocalizacaoCrd = New Repositorio.FatorLocalizacaoCrd
        ' uniObraShopping is loaded for type 5 rows from the construction of the registered unit.
        ' It supplies MetodoCalcCRD_obrs, which decides whether the CRD units field is required or
        ' merely must be numeric when filled.
        Dim uniObraShopping As Repositorio.ObraShopping = New Repositorio.ObraShopping
        ' dtPersonalizacoes receives a copy of rsPersonalizacao after the loop and feeds the
        ' duplicate-number grouping. Nothing inside the loop reads it.
        Dim dtPersonalizacoes As New DataTable
        ' uniUnidadeDetalhePai is reassigned from ConsultarUnidadeDetalhePorPersonalizacao for
        ' each row that names a parent unit. Only its multiproperty type is read, to refuse a
        ' parent that is itself a fraction.
        Dim uniUnidadeDetalhePai As Repositorio.UnidadeDetalhe = New Repositorio.UnidadeDetalhe

        Try

            ' When rsPersonalizacao is already at EOF the loop body never runs, every slot stays
            ' empty, and the function returns this True value with no message.
            resultado.Sucesso = True
            ' The loop starts wherever the recordset cursor stands. Nothing here moves it to the
            ' first row, so the caller must position it there for every row to be checked. Each
            ' pass reads only the current row and ends with MoveNext.
            While Not rsPersonalizacao.EOF

                'Dados obrigatórios
                If Trim(rsPersonalizacao.Fields("NumPer_udt").Value & "") = "" Then
                    ' The personalization number is required. Every lookup and every message line
                    ' below depends on it.
                    If totais(0) = "" Then
                        ' This header is reached for a null, empty or all-space number, because
                        ' the field is concatenated with an empty string before Trim, so a DBNull
                        ' value compares as empty.
                        totais(0) = " O número da personalização, é obrigatório:" & vbNewLine
                    End If

                    ' This exits on the first row without a number. The returned message holds
                    ' only this slot, so anything collected for earlier rows is dropped.
                    resultado.Mensagem = totais(0)
                    ' Sucesso is lowered and the function result is assigned by name just before
                    ' Exit Function. Nothing after this point runs, neither for this row nor for
                    ' any later one.
                    resultado.Sucesso = False
                    ValidarDadosImpotDetalheImovel = resultado
                    Exit Function
                End If

                ' The unit must already be registered under this company and product. Only detail
                ' data for existing units is accepted.
                uniUnidPer = ConsultarUnidadePerPorChave(empresa, produto, rsPersonalizacao.Fields("NumPer_udt").Value)
                'Personalizações existentes
                If uniUnidPer.DefaultView.EOF = True Then
                    If totais(0) = "" Then
                        totais(0) = "As seguintes personalizações não estão cadastradas:" & vbNewLine
                    End If
                    ' The entry names company and product from the method's parameters and the
                    ' personalization from the row. Almost every slot below uses this same form.
                    totais(0) = totais(0) & "Empresa: " & CStr(empresa) & " Produto: " & CStr(produto) & " Personalização: " & rsPersonalizacao.Fields("NumPer_udt").Value & vbNewLine
                    ' This is an early exit like the one above. Because the earlier exit leaves on
                    ' any hit, slot 0 is always empty here, so the message names exactly one
                    ' personalization.
                    resultado.Mensagem = totais(0)
                    resultado.Sucesso = False
                    ValidarDadosImpotDetalheImovel = resultado
                    Exit Function
                End If

                'Veriificar pendencias
                Dim vendaPendente As New DTOParmsVendaHistPendente
                ' A fresh request object is built for every row, so no field from an earlier row
                ' carries over. The unit lookup has to come first because it is what supplies the
                ' Obra value.
                vendaPendente.Empresa = empresa
                ' The pending-sale lookup uses the construction from the registered unit, not a
                ' value from the imported row.
                vendaPendente.Obra = uniUnidPer.Obra_unid
                ' Product and personalization number are passed as strings, while Empresa stays an
                ' Integer.
                vendaPendente.CodigoProduto = CStr(produto)
                vendaPendente.Personalizacao = CStr(rsPersonalizacao.Fields("NumPer_udt").Value)
                ' The pending check is always requested under EnTipoValidacao.Contrato; no other
                ' validation type is asked for here.
                vendaPendente.TipoValidacao = EnTipoValidacao.Contrato
                ' A pending sale only adds the row to slot 2. The loop goes on, so every other
                ' problem on the same row is still reported.
                If objVenda.VendaHistPendente(vendaPendente).Pendente Then
                    ' Slot 2 is filled only by this pending-sale rule. A row listed here can also
                    ' appear in any other slot in the same run.
                    If totais(2) = "" Then
                        totais(2) = "Não será possível realizar a gravação para as seguintes personalização porque possui venda com manutenção pedente " & vbNewLine
                    End If
                    totais(2) = totais(2) & "Empresa: " & CStr(empresa) & " Produto: " & CStr(produto) & " Personalização: " & rsPersonalizacao.Fields("NumPer_udt").Value & vbNewLine
                End If

                'Tipo de contrato
                If IsDBNull(rsPersonalizacao.Fields("TipoContrato_udt").Value) = True Then
                    ' Slot 71 can only ever hold one personalization entry, because the function
                    ' returns right after writing it and no earlier row can have written to it.
                    If totais(71) = "" Then
                        totais(71) = "O tipo de contrato deve ser informado para as seguintes personalizações:" & vbNewLine
                    End If
                    totais(71) = totais(71) & "Empresa: " & CStr(empresa) & " Produto: " & CStr(produto) & " Personalização: " & rsPersonalizacao.Fields("NumPer_udt").Value & vbNewLine
                    ' A missing contract type also stops the whole run. The later rules branch on
                    ' this value and have no meaning without it.
                    resultado.Mensagem = totais(71)
                    resultado.Sucesso = False
                    ValidarDadosImpotDetalheImovel = resultado
                    Exit Function
                Else
                    ' A contract type that is present is matched against the accepted list. A
                    ' value outside the list adds the row to slot 72, and unlike a missing type
                    ' the run carries on with the remaining rules.
                    Select Case rsPersonalizacao.Fields("TipoContrato_udt").Value
                        ' The accepted types are 0, 1, 2, 4 and 5. Type 4 takes the sale rules
                        ' below even though the message text lists only 0, 1, 2 and 5.
                        Case 0, 1, 2, 4, 5
                        ' A type outside the list also matches no contract branch when the row is
                        ' an insert, because that branch selects on this same imported value. Such
                        ' a row therefore gets no contract-specific checks on insert.
                        Case Else
                            If totais(72) = "" Then
                                totais(72) = "O Tipo de contrato informado deve ser 0 - Venda ou 1 - Aluguel ou 2 - Aluguel garantido ou 5 - Aluguel de shopping  para a seguintes personalizações:" & vbNewLine
                            End If
                            totais(72) = totais(72) & "Empresa: " & CStr(empresa) & " Produto: " & CStr(produto) & " Personalização: " & rsPersonalizacao.Fields("NumPer_udt").Value & vbNewLine
                    End Select
                End If

                'CEP
                If rsPersonalizacao.Fields("Cep").Value & "" = "" Then
                    ' A null or empty CEP is reported here. An empty CEP string skips the
                    ' existence lookup below, so it is listed only in slot 3 and not again in slot
                    ' 4.
                    If totais(3) = "" Then
                        totais(3) = "As seguintes personalizações não possuem o CEP:" & vbNewLine
                    End If
                    totais(3) = totais(3) & "Empresa: " & CStr(empresa) & " Produto: " & CStr(produto) & " Personalização: " & rsPersonalizacao.Fields("NumPer_udt").Value & vbNewLine
                End If

                If Not String.IsNullOrEmpty(rsPersonalizacao.Fields("Cep").Value) Then
                    ' A CEP that is filled must exist in the locality table.
                    If uniLocalidade.ConsultarCEP(rsPersonalizacao.Fields("Cep").Value, "", "", "", "", False).DefaultView.EOF = True Then
                        ' The existence lookup runs once per row that has a filled CEP, even when
                        ' several rows carry the same CEP, and each failing row is listed on its
                        ' own.
                        If totais(4) = "" Then
                            totais(4) = "O CEP informado para as seguintes personalizações não existe:" & vbNewLine
                        End If
                        totais(4) = totais(4) & "Empresa: " & CStr(empresa) & " Produto: " & CStr(produto) & " Personalização: " & rsPersonalizacao.Fields("NumPer_udt").Value & vbNewLine

                    End If
                End If

                'Tipo de imóvel
                If IsDBNull(rsPersonalizacao.Fields("TipoImovel_Udt").Value) Or IsNumeric(rsPersonalizacao.Fields("TipoImovel_Udt").Value) = False Then
                    ' A null or non-numeric property type lands in slot 5. Because the range test
                    ' is the ElseIf of this check, it only ever compares numeric values.
                    If totais(5) = "" Then
                        totais(5) = "As seguintes personalizações não possuem o tipo do imóvel:" & vbNewLine
                    End If
                    totais(5) = totais(5) & "Empresa: " & CStr(empresa) & " Produto: " & CStr(produto) & " Personalização: " & rsPersonalizacao.Fields("NumPer_udt").Value & vbNewLine

                ElseIf rsPersonalizacao.Fields("TipoImovel_Udt").Value < 0 Or rsPersonalizacao.Fields("TipoImovel_Udt").Value > 22 Then
                    If totais(6) = "" Then
                        totais(6) = "O Tipo de imóvel informado deve ser 0 - Urbano, 1 - Rural, 2 - Lote, 3 - Apartamento, 4 - Casa, 5 - Flat, 6 - Vaga de garagem, 7 - Vaga de garagem vinculada, 8 - Loja, 9 - Sala, 10 - Apartamento hotel, 11 - Clínica, 12 - Clube, 13 - Depósito, 14 - Estacionamento, 15 - Galpão, 16 - Hospital, 17 - Outros, 18 - Quiosque, 19 - Loja de shopping, 20 - Sobrado, 21 - Escola ou 22 - Studio para as seguintes personalizações:" & vbNewLine
                    End If
                    totais(6) = totais(6) & "Empresa: " & CStr(empresa) & " Produto: " & CStr(produto) & " Personalização: " & rsPersonalizacao.Fields("NumPer_udt").Value & vbNewLine

                End If

                'Volar para nao gerar dimob
                If rsPersonalizacao.Fields("NaoDeclaraDimob_udt").Value & "" <> "" Then
                    ' When filled, the Dimob flag must be 0 or 1.
                    If rsPersonalizacao.Fields("NaoDeclaraDimob_udt").Value < 0 Or rsPersonalizacao.Fields("NaoDeclaraDimob_udt").Value > 1 Then
                        ' For example, a value of 2 or -1 lands in slot 7, while 0 and 1 pass. An
                        ' empty value skips the check, so the flag itself is optional.
                        If totais(7) = "" Then
                            totais(7) = "Volar informado para Não gerar Dimob deve ser 0 - Não ou 1 - Sim para a seguintes personalizações:" & vbNewLine
                        End If
                        totais(7) = totais(7) & "Empresa: " & CStr(empresa) & " Produto: " & CStr(produto) & " Personalização: " & rsPersonalizacao.Fields("NumPer_udt").Value & vbNewLine


                    End If
                End If
                'Número do endereço
                If rsPersonalizacao.Fields("NumEnd_udt").Value & "" <> "" Then
                    ' The address number is limited to 20 characters when filled.
                    If Len(rsPersonalizacao.Fields("NumEnd_udt").Value) < 0 Or Len(rsPersonalizacao.Fields("NumEnd_udt").Value) > 20 Then
                        ' For example, a 21-character address number lands in slot 8, while one of
                        ' 20 characters passes. An empty address number skips the check entirely.
                        If totais(8) = "" Then
                            totais(8) = "O número do endereço informado para as seguintes personalizações está incorreto:" & vbNewLine
                        End If
                        totais(8) = totais(8) & "Empresa: " & CStr(empresa) & " Produto: " & CStr(produto) & " Personalização: " & rsPersonalizacao.Fields("NumPer_udt").Value & vbNewLine
                    End If
                End If

                ' The address complement is required, up to 100 characters.
                If rsPersonalizacao.Fields("ComplEnd_udt").Value & "" = "" Then
                    ' A null or empty complement lands in slot 9. Only a filled complement reaches
                    ' the length test in the ElseIf, so a row is never listed in both slot 9 and
                    ' slot 10.
                    If totais(9) = "" Then
                        totais(9) = "As seguintes personalizações não possuem o complemento:" & vbNewLine
                    End If
                    totais(9) = totais(9) & "Empresa: " & CStr(empresa) & " Produto: " & CStr(produto) & " Personalização: " & rsPersonalizacao.Fields("NumPer_udt").Value & vbNewLine
                ElseIf Len(rsPersonalizacao.Fields("ComplEnd_udt").Value) < 0 Or Len(rsPersonalizacao.Fields("ComplEnd_udt").Value) > 100 Then
                    If totais(10) = "" Then
                        totais(10) = "O Complemento do endereço informado para as seguintes personalizações está incorreto:" & vbNewLine
                    End If
                    totais(10) = totais(10) & "Empresa: " & CStr(empresa) & " Produto: " & CStr(produto) & " Personalização: " & rsPersonalizacao.Fields("NumPer_udt").Value & vbNewLine
                End If

                If rsPersonalizacao.Fields("ReferEnd_udt").Value & "" <> "" Then
                    ' The reference is optional, up to 80 characters.
                    If Len(rsPersonalizacao.Fields("ReferEnd_udt").Value) > 80 Then
                        ' For example, a reference of 81 characters lands in slot 11, while one of
                        ' exactly 80 characters passes.
                        If totais(11) = "" Then
                            totais(11) = "A referência informada deve possuir 80 caracteres para seguintes personalizações:" & vbNewLine
                        End If
                        totais(11) = totais(11) & "Empresa: " & CStr(empresa) & " Produto: " & CStr(produto) & " Personalização: " & rsPersonalizacao.Fields("NumPer_udt").Value & vbNewLine
                    End If
                End If

                ' The building code is optional. When it is filled, a non-numeric code goes to
                ' slot 12 and a numeric code that loads no building goes to slot 13. The two are
                ' exclusive, so one row never lands in both.
                If rsPersonalizacao.Fields("NumEdf_udt").Value & "" <> "" Then
                    ' Building, purpose, responsible and captador codes are checked for numeric
                    ' format before the lookup. Only numeric values reach LoadByPrimaryKey or the
                    ' person query.
                    If Not IsNumeric(rsPersonalizacao.Fields("NumEdf_udt").Value) Then
                        If totais(12) = "" Then
                            totais(12) = "O edifício informado para seguintes personalizações deve ser númerico:" & vbNewLine
                        End If
                        totais(12) = totais(12) & "Empresa: " & CStr(empresa) & " Produto: " & CStr(produto) & " Personalização: " & rsPersonalizacao.Fields("NumPer_udt").Value & vbNewLine
                    Else
                        ' A False result from LoadByPrimaryKey is what marks the numeric building
                        ' code as unknown.
                        If uniEdificio.LoadByPrimaryKey(rsPersonalizacao.Fields("NumEdf_udt").Value) = False Then
                            If totais(13) = "" Then
                                totais(13) = "O edifício informado para seguintes personalizações não existe:" & vbNewLine
                            End If
                            totais(13) = totais(13) & "Empresa: " & CStr(empresa) & " Produto: " & CStr(produto) & " Personalização: " & rsPersonalizacao.Fields("NumPer_udt").Value & vbNewLine
                        End If
                    End If
                End If

                ' The purpose code follows the same pattern as the building. It is optional, the
                ' numeric test comes first and reports into slot 14, and the existence test
                ' reports into slot 15.
                If rsPersonalizacao.Fields("NumFin_udt").Value & "" <> "" Then
                    If Not IsNumeric(rsPersonalizacao.Fields("NumFin_udt").Value) Then
                        If totais(14) = "" Then
                            totais(14) = "A finalidade informada para seguintes personalizações deve ser númerico:" & vbNewLine
                        End If
                        totais(14) = totais(14) & "Empresa: " & CStr(empresa) & " Produto: " & CStr(produto) & " Personalização: " & rsPersonalizacao.Fields("NumPer_udt").Value & vbNewLine
                    Else
                        ' A False result from LoadByPrimaryKey is what marks the numeric purpose
                        ' code as unknown.
                        If uniFinalidade.LoadByPrimaryKey(rsPersonalizacao.Fields("NumFin_udt").Value) = False Then
                            If totais(15) = "" Then
                                totais(15) = " A finalidade informada para seguintes personalizações não existe:" & vbNewLine
                            End If
                            totais(15) = totais(15) & "Empresa: " & CStr(empresa) & " Produto: " & CStr(produto) & " Personalização: " & rsPersonalizacao.Fields("NumPer_udt").Value & vbNewLine
                        End If
                    End If
                End If

                ' The responsible person is optional. A filled non-numeric code goes to slot 16. A
                ' numeric code is looked up, and an empty result goes to slot 17.
                If rsPersonalizacao.Fields("CodPesRespon_udt").Value & "" <> "" Then
                    If Not IsNumeric(rsPersonalizacao.Fields("CodPesRespon_udt").Value) Then
                        If totais(16) = "" Then
                            totais(16) = "O responsável informado para seguintes personalizações deve ser númerico:" & vbNewLine
                        End If
                        totais(16) = totais(16) & "Empresa: " & CStr(empresa) & " Produto: " & CStr(produto) & " Personalização: " & rsPersonalizacao.Fields("NumPer_udt").Value & vbNewLine
                    Else
                        ' The responsible code must belong to an active person.
                        If (bem.ConsultarPessoasAtivaPorChave(rsPersonalizacao.Fields("CodPesRespon_udt").Value)).DefaultView.EOF Then
                            ' An EOF view from ConsultarPessoasAtivaPorChave is what sends the
                            ' responsible code to slot 17.
                            If totais(17) = "" Then
                                totais(17) = "O responsável informado para seguintes personalizações não existe:" & vbNewLine
                            End If
                            totais(17) = totais(17) & "Empresa: " & CStr(empresa) & " Produto: " & CStr(produto) & " Personalização: " & rsPersonalizacao.Fields("NumPer_udt").Value & vbNewLine
                        End If
                    End If
                End If

                ' At this point the captador code is optional for every contract type; the rental
                ' branches further down make it required. A filled non-numeric code goes to slot
                ' 18.
                If rsPersonalizacao.Fields("CodPesCapta_udt").Value & "" <> "" Then
                    If Not IsNumeric(rsPersonalizacao.Fields("CodPesCapta_udt").Value) Then
                        If totais(18) = "" Then
                            totais(18) = "O captador informado para seguintes personalizações deve ser númerico:" & vbNewLine
                        End If
                        totais(18) = totais(18) & "Empresa: " & CStr(empresa) & " Produto: " & CStr(produto) & " Personalização: " & rsPersonalizacao.Fields("NumPer_udt").Value & vbNewLine
                    Else
                        ' The captador code must also belong to an active person. Both its
                        ' failures share slot 18, so the header comes from whichever fires first.
                        If (bem.ConsultarPessoasAtivaPorChave(rsPersonalizacao.Fields("CodPesCapta_udt").Value)).DefaultView.EOF Then
                            If totais(18) = "" Then
                                totais(18) = "O captador informado para seguintes personalizações não existe:" & vbNewLine
                            End If
                            totais(18) = totais(18) & "Empresa: " & CStr(empresa) & " Produto: " & CStr(produto) & " Personalização: " & rsPersonalizacao.Fields("NumPer_udt").Value & vbNewLine
                        End If
                    End If
                End If


                'tratamento do tipo de contrato
                uniUnidadeDetalhe.LoadByPrimaryKey(empresa, rsPersonalizacao.Fields("NumPer_udt").Value, produto)
                ' The result of the load is not tested. The branch is chosen only by whether the
                ' loaded view has a current row: a row selects the update rules here, and EOF
                ' selects the insert rules in the Else branch.
                If uniUnidadeDetalhe.DefaultView.EOF = False Then
                    ' For a unit that already has a detail row, the rules follow the contract type
                    ' stored in the database, not the one in the imported row. A row that changes
                    ' a stored rental into a sale is still checked under the rental rules.
                    Select Case uniUnidadeDetalhe.DefaultView.Fields("TipoContrato_udt").Value

                        ' Sale contracts, types 0 and 4, check only the unit value and the useful
                        ' area.
                        Case 0, 4 'Venda
                            ' An empty unit value skips the rule, so sale rows may leave it blank;
                            ' only a filled value is examined.
                            If rsPersonalizacao.Fields("ValorUnidade").Value & "" <> "" Then
                                ' For a sale the unit value must be empty or not above 0. For
                                ' example, 0 passes and 150000 is flagged.
                                If IsNumeric(rsPersonalizacao.Fields("ValorUnidade").Value) = True And Double.Parse(rsPersonalizacao.Fields("ValorUnidade").Value) > 0 Then
                                    If totais(19) = "" Then
                                        totais(19) = "Para o tipo de contrato 0 - Venda o valor da unidade deve ser 0 para as seguintes personalizações:" & vbNewLine
                                    End If
                                    totais(19) = totais(19) & "Empresa: " & CStr(empresa) & " Produto: " & CStr(produto) & " Personalização: " & rsPersonalizacao.Fields("NumPer_udt").Value & vbNewLine
                                End If

                            End If

                            ' All four sale and rental branches apply the same useful-area rule
                            ' and report into slot 65, so a change to the range has to be made in
                            ' each of them.
                            If Trim(rsPersonalizacao.Fields("AreaUtilConstruida_udt").Value & "") <> "" Then
                                ' The useful area must lie between 0 and 999999999.99.
                                If Double.Parse(rsPersonalizacao.Fields("AreaUtilConstruida_udt").Value) < 0 Or Double.Parse(rsPersonalizacao.Fields("AreaUtilConstruida_udt").Value) > Double.Parse("999999999,99") Or IsNumeric(rsPersonalizacao.Fields("AreaUtilConstruida_udt").Value) = False Then
                                    If totais(65) = "" Then
                                        totais(65) = "A área útil informado para as seguintes personalizações estão incorretos:" & vbNewLine
                                    End If
                                    totais(65) = totais(65) & "Empresa: " & CStr(empresa) & " Produto: " & CStr(produto) & " Personalização: " & rsPersonalizacao.Fields("NumPer_udt").Value & vbNewLine
                                End If
                            End If


                        ' Rental contracts, types 1 and 2, add rules for the contract date, the
                        ' first-rent retention, the unit value, the captador, the capture date,
                        ' owners and their depositaries, and the useful area.
                        Case 1, 2 'Aluguel
                            ' The contract date is optional but must be a valid date when present.
                            If rsPersonalizacao.Fields("DataContrato_udt").Value & "" <> "" Then
                                ' A filled contract date that IsDate rejects lands in slot 21. An
                                ' empty contract date is allowed.
                                If IsDate(rsPersonalizacao.Fields("DataContrato_udt").Value) = False Then
                                    If totais(21) = "" Then
                                        totais(21) = "A data do contrato informada para as seguintes personalizações não é valida:" & vbNewLine
                                    End If
                                    totais(21) = totais(21) & "Empresa: " & CStr(empresa) & " Produto: " & CStr(produto) & " Personalização: " & rsPersonalizacao.Fields("NumPer_udt").Value & vbNewLine
                                End If
                            End If
                            ' When the retention flag is filled, only the value 1 leads to the
                            ' percentage and installment rules, and any other filled value skips
                            ' them. An empty flag goes to slot 24 in the Else branch.
                            If rsPersonalizacao.Fields("ReterPrimAluguel_udt").Value & "" <> "" Then

                                'percentual 1 aluguel
                                If rsPersonalizacao.Fields("ReterPrimAluguel_udt").Value = 1 Then
                                    ' With retention set to 1, a null percentage is reported in
                                    ' slot 22 under the same header as an out-of-range percentage,
                                    ' so both cases read as one rule.
                                    If IsDBNull(rsPersonalizacao.Fields("PorcPrimAluguel_udt").Value) Then
                                        If totais(22) = "" Then
                                            totais(22) = "O percentual de retenção deve ser maior que 0 e menor/igual a 100% para as seguintes personalizações:" & vbNewLine
                                        End If
                                        totais(22) = totais(22) & "Empresa: " & CStr(empresa) & " Produto: " & CStr(produto) & " Personalização: " & rsPersonalizacao.Fields("NumPer_udt").Value & vbNewLine
                                    Else
                                        ' The percentage must be above 0 and at most 100. For
                                        ' example, 0 is flagged, 0.01 passes and 100 passes.
                                        If Double.Parse(rsPersonalizacao.Fields("PorcPrimAluguel_udt").Value) <= 0 Or Double.Parse(rsPersonalizacao.Fields("PorcPrimAluguel_udt").Value) > 100 Then
                                            If totais(22) = "" Then
                                                totais(22) = "O percentual de retenção deve ser maior que 0 e menor/igual a 100% para as seguintes personalizações:" & vbNewLine
                                            End If
                                            totais(22) = totais(22) & "Empresa: " & CStr(empresa) & " Produto: " & CStr(produto) & " Personalização: " & rsPersonalizacao.Fields("NumPer_udt").Value & vbNewLine
                                        End If
                                    End If

                                    'QtdeParcPrimAluguel_udt
                                    If IsDBNull(rsPersonalizacao.Fields("QtdeParcPrimAluguel_udt").Value) = False Then
                                        ' The installment count, when present, must be numeric and
                                        ' between 0 and 999. Both failure cases share slot 23, and
                                        ' the header comes from whichever fires first.
                                        If IsNumeric(rsPersonalizacao.Fields("QtdeParcPrimAluguel_udt").Value) = False Or rsPersonalizacao.Fields("QtdeParcPrimAluguel_udt").Value < 0 Then
                                            If totais(23) = "" Then
                                                totais(23) = "A quantidade de parcelas para a rentenção deve ser numérico para as seguintes personalizações:" & vbNewLine
                                            End If
                                            totais(23) = totais(23) & "Empresa: " & CStr(empresa) & " Produto: " & CStr(produto) & " Personalização: " & rsPersonalizacao.Fields("NumPer_udt").Value & vbNewLine
                                        ElseIf rsPersonalizacao.Fields("QtdeParcPrimAluguel_udt").Value > 999 Then
                                            If totais(23) = "" Then
                                                totais(23) = "A quantidade de parcelas para a rentenção deve ser menor/igual a 999 para as seguintes personalizações:" & vbNewLine
                                            End If
                                            totais(23) = totais(23) & "Empresa: " & CStr(empresa) & " Produto: " & CStr(produto) & " Personalização: " & rsPersonalizacao.Fields("NumPer_udt").Value & vbNewLine
                                        End If
                                    End If

                                End If

                            Else
                                ' For rentals the first-rent retention flag is required.
                                If totais(24) = "" Then
                                    ' This Else belongs to the emptiness test of the retention
                                    ' flag, so only a blank flag reaches slot 24.
                                    totais(24) = "Para tipo de contrato aluguel, deve ser informado se será retido o 1º aluguel 0 - Não 1 - Sim, para as seguintes personalizações:" & vbNewLine
                                End If
                                totais(24) = totais(24) & "Empresa: " & CStr(empresa) & " Produto: " & CStr(produto) & " Personalização: " & rsPersonalizacao.Fields("NumPer_udt").Value & vbNewLine
                            End If

                            ' Only a null unit value skips this rule. A numeric value passes from
                            ' 0 up to 99999999999.
                            If IsDBNull(rsPersonalizacao.Fields("ValorUnidade").Value) = False Then
                                ' For rentals the unit value is optional. When present it must be
                                ' numeric and lie between 0 and 99999999999.
                                If IsNumeric(rsPersonalizacao.Fields("ValorUnidade").Value) = False Or rsPersonalizacao.Fields("ValorUnidade").Value < 0 Then
                                    If totais(25) = "" Then
                                        totais(25) = "O valor da unidade informada deve ser numérico para as seguintes personalizações:" & vbNewLine
                                    End If
                                    totais(25) = totais(25) & "Empresa: " & CStr(empresa) & " Produto: " & CStr(produto) & " Personalização: " & rsPersonalizacao.Fields("NumPer_udt").Value & vbNewLine
                                ElseIf rsPersonalizacao.Fields("ValorUnidade").Value > 99999999999 Then
                                    If totais(26) = "" Then
                                        totais(26) = "O valor da unidade informada deve ser menor/igual a 99.999.999.999 para as seguintes personalizações :" & vbNewLine
                                    End If
                                    totais(26) = totais(26) & "Empresa: " & CStr(empresa) & " Produto: " & CStr(produto) & " Personalização: " & rsPersonalizacao.Fields("NumPer_udt").Value & vbNewLine
                                End If
                            End If

                            'CodPesCapta_udt
                            If rsPersonalizacao.Fields("CodPesCapta_udt").Value & "" = "" Then
                                ' For rentals, a blank captador is listed in slot 27. This is
                                ' separate from the active-person lookup earlier in the loop,
                                ' which only runs for a filled code.
                                If totais(27) = "" Then
                                    totais(27) = "Para tipo de contrato aluguel é obrigatório a seleção de um captador, para as seguintes personalizações:" & vbNewLine
                                End If
                                totais(27) = totais(27) & "Empresa: " & CStr(empresa) & " Produto: " & CStr(produto) & " Personalização: " & rsPersonalizacao.Fields("NumPer_udt").Value & vbNewLine
                            End If

                            'DataCapta_udt
                            If IsDate(rsPersonalizacao.Fields("DataCapta_udt").Value) = False Then
                                ' IsDate also returns False for a null or empty value, so this one
                                ' test both requires the capture date and rejects an unreadable
                                ' one.
                                If totais(28) = "" Then
                                    totais(28) = "Para tipo de contrato aluguel é obrigatório o preenchimento da data de captação, para as seguintes personalizações:" & vbNewLine
                                End If
                                totais(28) = totais(28) & "Empresa: " & CStr(empresa) & " Produto: " & CStr(produto) & " Personalização: " & rsPersonalizacao.Fields("NumPer_udt").Value & vbNewLine
                            End If

                            ' An owner set that is already at EOF means no owners were supplied at
                            ' all. That case goes to slot 31 instead of slot 29.
                            If rsProprietario.EOF = False Then
                                ' This narrows the owners to the current personalization. The
                                ' filter is cleared after the loop below so the next row starts
                                ' from the full set of owners.
                                rsProprietario.Filter = "NumPer_unp = " & rsPersonalizacao.Fields("NumPer_udt").Value
                                ' In this method Requery follows every Filter change, and
                                ' RecordCount and EOF are read only after it.
                                rsProprietario.Requery()

                                If rsProprietario.RecordCount <= 0 Then
                                    ' Slot 29 has two possible headers, one for a missing owner
                                    ' and one for a missing depositário. Whichever case fires
                                    ' first in the run supplies the header, and later entries of
                                    ' either kind are appended under it.
                                    If totais(29) = "" Then
                                        totais(29) = "Para tipo de contrato aluguel é obrigatório o preenchimento do proprietário, para as seguintes personalizações: " & vbNewLine
                                    End If
                                    totais(29) = totais(29) & "Empresa: " & CStr(empresa) & " Produto: " & CStr(produto) & " Personalização: " & rsPersonalizacao.Fields("NumPer_udt").Value & vbNewLine
                                Else
                                    ' The loop visits every owner that the filter left and checks
                                    ' each one for at least one depositary.
                                    While rsProprietario.EOF = False
                                        ' When the depositary set is at EOF here, each owner adds
                                        ' one entry to slot 31. For example, a personalization
                                        ' with two owners is listed there twice.
                                        If rsImpDepositario.EOF = False Then

                                            'realiza o filtro de persoanlizações para a consulta da tabela de depositario.
                                            rsImpDepositario.Filter = "NumPer_und = " & rsPersonalizacao.Fields("NumPer_udt").Value & " AND CodPesUnp_Und = " & rsProprietario.Fields("CodPes_unp").Value
                                            ' The filter joins the personalization number and the
                                            ' owner code, for example NumPer_und = 12 AND
                                            ' CodPesUnp_Und = 345, so a depositary counts only for
                                            ' the owner it names.
                                            rsImpDepositario.Requery()

                                            ' Each owner without a depositary adds its own entry.
                                            ' For example, two such owners list the
                                            ' personalization twice in slot 29.
                                            If rsImpDepositario.RecordCount <= 0 Then
                                                If totais(29) = "" Then
                                                    totais(29) = "Para tipo de contrato aluguel é obrigatório o preenchimento do depositário para o proprietário, para as seguintes personalizações: " & vbNewLine
                                                End If
                                                totais(29) = totais(29) & "Empresa: " & CStr(empresa) & " Produto: " & CStr(produto) & " Personalização: " & rsPersonalizacao.Fields("NumPer_udt").Value & vbNewLine
                                            End If

                                            'Limpa filtro da tela de depositário
                                            rsImpDepositario.Filter = ""
                                            ' Clearing the filter for every owner lets the EOF
                                            ' test at the top of the next pass see the whole
                                            ' depositary set, not just the last owner's rows.
                                            rsImpDepositario.Requery()

                                        Else
                                            If totais(31) = "" Then
                                                totais(31) = "Para tipo de contrato aluguel é obrigatório o preenchimento do depositário, para as seguintes personalizações:" & vbNewLine
                                            End If
                                            totais(31) = totais(31) & "Empresa: " & CStr(empresa) & " Produto: " & CStr(produto) & " Personalização: " & rsPersonalizacao.Fields("NumPer_udt").Value & vbNewLine
                                        End If
                                        ' MoveNext walks the filtered owner set, and the loop ends
                                        ' once every owner of this personalization has been
                                        ' visited.
                                        rsProprietario.MoveNext()
                                    End While
                                End If
                                ' This restores the unfiltered owner set before the next row.
                                ' Without it, the EOF test above would see only the last row's
                                ' owners.
                                rsProprietario.Filter = ""
                                rsProprietario.Requery()
                            Else
                                ' Slot 31 has two possible headers, one for a batch with no owners
                                ' at all and one for no depositaries at all. Whichever case fires
                                ' first supplies the header, and entries of both kinds are
                                ' appended under it.
                                If totais(31) = "" Then
                                    totais(31) = "Para tipo de contrato aluguel é obrigatório o preenchimento do proprietário, para as seguintes personalizações:" & vbNewLine
                                End If
                                totais(31) = totais(31) & "Empresa: " & CStr(empresa) & " Produto: " & CStr(produto) & " Personalização: " & rsPersonalizacao.Fields("NumPer_udt").Value & vbNewLine
                            End If

                            If Trim(rsPersonalizacao.Fields("AreaUtilConstruida_udt").Value & "") <> "" Then
                                If Double.Parse(rsPersonalizacao.Fields("AreaUtilConstruida_udt").Value) < 0 Or Double.Parse(rsPersonalizacao.Fields("AreaUtilConstruida_udt").Value) > Double.Parse("999999999,99") Or IsNumeric(rsPersonalizacao.Fields("AreaUtilConstruida_udt").Value) = False Then
                                    If totais(65) = "" Then
                                        totais(65) = "A área útil informado para as seguintes personalizações estão incorretos:" & vbNewLine
                                    End If
                                    totais(65) = totais(65) & "Empresa: " & CStr(empresa) & " Produto: " & CStr(produto) & " Personalização: " & rsPersonalizacao.Fields("NumPer_udt").Value & vbNewLine
                                End If
                            End If
                        ' Shopping rentals, type 5, require the shop type, shop number, location,
                        ' front, width, depth and area, and also check the value per m², the CRD
                        ' units and the CRD percentage.
                        Case 5
                            If Trim(rsPersonalizacao.Fields("TipoUnidShop_udt").Value & "") = "" Then
                                If totais(32) = "" Then
                                    totais(32) = "As seguintes personalizações não possuem o tipo da loja shopping, esse campo é obrigatório para o tipo de contrato 5 - Aluguel shopping:" & vbNewLine
                                End If
                                totais(32) = totais(32) & "Empresa: " & CStr(empresa) & " Produto: " & CStr(produto) & " Personalização: " & rsPersonalizacao.Fields("NumPer_udt").Value & vbNewLine
                            ElseIf CDbl(Trim(rsPersonalizacao.Fields("TipoUnidShop_udt").Value & "")) <> 0 And CDbl(Trim(rsPersonalizacao.Fields("TipoUnidShop_udt").Value & "")) <> 1 And CDbl(Trim(rsPersonalizacao.Fields("TipoUnidShop_udt").Value & "")) <> 2 Then
                                If totais(33) = "" Then
                                    totais(33) = "O tipo de loja shopping deve ser (0 - Loja, 1 - Quiosque ou 2 - Mídia) para as seguintes personalizações:" & vbNewLine
                                End If
                                totais(33) = totais(33) & "Empresa: " & CStr(empresa) & " Produto: " & CStr(produto) & " Personalização: " & rsPersonalizacao.Fields("NumPer_udt").Value & vbNewLine
                            End If
                            ' The shop number is required. A blank value goes to slot 34, and only
                            ' a filled one reaches the length test.
                            If Trim(rsPersonalizacao.Fields("NumLojaShop_udt").Value & "") = "" Then
                                If totais(34) = "" Then
                                    totais(34) = "As seguintes personalizações não possuem o número da loja shopping, esse campo é obrigatório para o tipo de contrato 5 - Aluguel shopping:" & vbNewLine
                                End If
                                totais(34) = totais(34) & "Empresa: " & CStr(empresa) & " Produto: " & CStr(produto) & " Personalização: " & rsPersonalizacao.Fields("NumPer_udt").Value & vbNewLine
                            ElseIf Len(Trim(rsPersonalizacao.Fields("NumLojaShop_udt").Value & "")) > 10 Then
                                If totais(35) = "" Then
                                    totais(35) = "O número da loja é maior que o permitido ou está vazio para as seguintes personalizações:" & vbNewLine
                                End If
                                totais(35) = totais(35) & "Empresa: " & CStr(empresa) & " Produto: " & CStr(produto) & " Personalização: " & rsPersonalizacao.Fields("NumPer_udt").Value & vbNewLine
                            End If
                            ' The location is tested in three steps that stop at the first
                            ' failure. A blank value goes to slot 36, a non-numeric or negative
                            ' value goes to slot 37, and a code unknown for this company goes to
                            ' slot 38.
                            If Trim(rsPersonalizacao.Fields("NumFatorLocal_udt").Value & "") = "" Then
                                If totais(36) = "" Then
                                    totais(36) = "As seguintes personalizações não possuem a localização da loja shopping, esse campo é obrigatório para o tipo de contrato 5 - Aluguel shopping:" & vbNewLine
                                End If
                                totais(36) = totais(36) & "Empresa: " & CStr(empresa) & " Produto: " & CStr(produto) & " Personalização: " & rsPersonalizacao.Fields("NumPer_udt").Value & vbNewLine
                            ElseIf If(Trim(rsPersonalizacao.Fields("NumFatorLocal_udt").Value), "") = "" Or Not IsNumeric(rsPersonalizacao.Fields("NumFatorLocal_udt").Value) Or rsPersonalizacao.Fields("NumFatorLocal_udt").Value < 0 Then
                                If totais(37) = "" Then
                                    totais(37) = "A localização é inválida ou está vazia para as seguintes personalizações:" & vbNewLine
                                End If
                                totais(37) = totais(37) & "Empresa: " & CStr(empresa) & " Produto: " & CStr(produto) & " Personalização: " & rsPersonalizacao.Fields("NumPer_udt").Value & vbNewLine
                            ElseIf uniFatorLocalizacaoCrd.LoadByPrimaryKey(empresa, rsPersonalizacao.Fields("NumFatorLocal_udt").Value) = False Then
                                If totais(38) = "" Then
                                    totais(38) = "A localização é inválida ou está vazia para as seguintes personalizações:" & vbNewLine
                                End If
                                totais(38) = totais(38) & "Empresa: " & CStr(empresa) & " Produto: " & CStr(produto) & " Personalização: " & rsPersonalizacao.Fields("NumPer_udt").Value & vbNewLine
                            End If
                            ' Front, width, depth and area follow one pattern. A blank value goes
                            ' to the first slot of the pair, and a non-numeric value or one above
                            ' 99999999999.99 goes to the second.
                            If Trim(rsPersonalizacao.Fields("FrenteShop_udt").Value & "") = "" Then
                                If totais(39) = "" Then
                                    totais(39) = "As seguintes personalizações não possuem o medida da frente(m) da loja shopping, esse campo é obrigatório para o tipo de contrato 5 - Aluguel shopping:" & vbNewLine
                                End If
                                totais(39) = totais(39) & "Empresa: " & CStr(empresa) & " Produto: " & CStr(produto) & " Personalização: " & rsPersonalizacao.Fields("NumPer_udt").Value & vbNewLine
                            ElseIf Not IsNumeric(Trim(rsPersonalizacao.Fields("FrenteShop_udt").Value & "")) Or Double.Parse(Trim(rsPersonalizacao.Fields("FrenteShop_udt").Value & "")) > 99999999999.99 Then
                                If totais(40) = "" Then
                                    totais(40) = "O valor do campo frente(m) é maior que o permitido ou está vazio para as seguintes personalizações:" & vbNewLine
                                End If
                                totais(40) = totais(40) & "Empresa: " & CStr(empresa) & " Produto: " & CStr(produto) & " Personalização: " & rsPersonalizacao.Fields("NumPer_udt").Value & vbNewLine
                            End If
                            ' Width uses slots 41 and 42 under the same pattern as the front.
                            If Trim(rsPersonalizacao.Fields("LarguraShop_udt").Value & "") = "" Then
                                If totais(41) = "" Then
                                    totais(41) = "As seguintes personalizações não possuem o medida da largura(m) da loja shopping, esse campo é obrigatório para o tipo de contrato 5 - Aluguel shopping:" & vbNewLine
                                End If
                                totais(41) = totais(41) & "Empresa: " & CStr(empresa) & " Produto: " & CStr(produto) & " Personalização: " & rsPersonalizacao.Fields("NumPer_udt").Value & vbNewLine
                            ElseIf Not IsNumeric(Trim(rsPersonalizacao.Fields("LarguraShop_udt").Value & "")) Or Double.Parse(Trim(rsPersonalizacao.Fields("LarguraShop_udt").Value & "")) > 99999999999.99 Then
                                If totais(42) = "" Then
                                    totais(42) = "O valor do campo largura(m) é maior que o permitido ou está vazio para as seguintes personalizações:" & vbNewLine
                                End If
                                totais(42) = totais(42) & "Empresa: " & CStr(empresa) & " Produto: " & CStr(produto) & " Personalização: " & rsPersonalizacao.Fields("NumPer_udt").Value & vbNewLine
                            End If
                            ' Depth uses slots 43 and 44 under the same pattern as the front.
                            If Trim(rsPersonalizacao.Fields("ProfundShop_udt").Value & "") = "" Then
                                If totais(43) = "" Then
                                    totais(43) = "As seguintes personalizações não possuem o medida da profundidade(m) da loja shopping, esse campo é obrigatório para o tipo de contrato 5 - Aluguel shopping:" & vbNewLine
                                End If
                                totais(43) = totais(43) & "Empresa: " & CStr(empresa) & " Produto: " & CStr(produto) & " Personalização: " & rsPersonalizacao.Fields("NumPer_udt").Value & vbNewLine
                            ElseIf Not IsNumeric(Trim(rsPersonalizacao.Fields("ProfundShop_udt").Value & "")) Or Double.Parse(Trim(rsPersonalizacao.Fields("ProfundShop_udt").Value & "")) > 99999999999.99 Then
                                If totais(44) = "" Then
                                    totais(44) = "O valor do campo profundidade(m) é maior que o permitido ou está vazio para as seguintes personalizações:" & vbNewLine
                                End If
                                totais(44) = totais(44) & "Empresa: " & CStr(empresa) & " Produto: " & CStr(produto) & " Personalização: " & rsPersonalizacao.Fields("NumPer_udt").Value & vbNewLine
                            End If
                            ' The area limit for shops is 99999999999.99, higher than the
                            ' 999999999.99 used for the useful area of sale and rental rows.
                            ' Failures go to slots 45 and 46 rather than 65.
                            If Trim(rsPersonalizacao.Fields("AreaUtilConstruida_udt").Value & "") = "" Then
                                If totais(45) = "" Then
                                    totais(45) = "As seguintes personalizações não possuem o medida da área(m) da loja shopping, esse campo é obrigatório para o tipo de contrato 5 - Aluguel shopping:" & vbNewLine
                                End If
                                totais(45) = totais(45) & "Empresa: " & CStr(empresa) & " Produto: " & CStr(produto) & " Personalização: " & rsPersonalizacao.Fields("NumPer_udt").Value & vbNewLine
                            ElseIf Not IsNumeric(Trim(rsPersonalizacao.Fields("AreaUtilConstruida_udt").Value & "")) Or Double.Parse(Trim(rsPersonalizacao.Fields("AreaUtilConstruida_udt").Value & "")) > 99999999999.99 Then
                                If totais(46) = "" Then
                                    totais(46) = "O valor do campo Area(m) é maior que o permitido ou está vazio para as seguintes personalizações:" & vbNewLine
                                End If
                                totais(46) = totais(46) & "Empresa: " & CStr(empresa) & " Produto: " & CStr(produto) & " Personalização: " & rsPersonalizacao.Fields("NumPer_udt").Value & vbNewLine
                            End If
                            ' A null value per m² skips the check. For example, 99999999999.99
                            ' passes, and a larger number lands in slot 47.
                            If IsDBNull(rsPersonalizacao.Fields("ValorM2_udt").Value) = False Then
                                ' The value per m² is optional. When filled it must be numeric and
                                ' no more than 99999999999.99.
                                If Trim(rsPersonalizacao.Fields("ValorM2_udt").Value & "") <> "" And (Not IsNumeric(Trim(rsPersonalizacao.Fields("ValorM2_udt").Value & "")) Or Double.Parse(Trim(rsPersonalizacao.Fields("ValorM2_udt").Value & "")) > 99999999999.99) Then
                                    If totais(47) = "" Then
                                        totais(47) = "O valor por m² é inválido para as seguintes personalizações:" & vbNewLine
                                    End If
                                    totais(47) = totais(47) & "Empresa: " & CStr(empresa) & " Produto: " & CStr(produto) & " Personalização: " & rsPersonalizacao.Fields("NumPer_udt").Value & vbNewLine
                                End If
                            End If

                            ' The construction comes from the registered unit row for this
                            ' personalization, not from the imported data.
                            uniObraShopping.LoadByPrimaryKey(empresa, uniUnidPer.DefaultView.Fields("Obra_unid").Value)
                            ' The CRD units rule depends on the construction. When its calculation
                            ' method is 1 the field is required; otherwise it is optional but must
                            ' be numeric when filled.
                            If uniObraShopping.DefaultView.Fields("MetodoCalcCRD_obrs").Value = 1 Then
                                ' With calculation method 1, a blank CRD units value is listed in
                                ' slot 48.
                                If Trim(rsPersonalizacao.Fields("UnidadesCRD_udt").Value & "") = "" Then
                                    If totais(48) = "" Then
                                        totais(48) = "As seguintes personalizações não possuem a unidades de CRD da loja shopping, esse campo é obrigatório para o tipo de contrato 5 - Aluguel shopping e as suas respectivas obras:" & vbNewLine
                                    End If
                                    ' This line identifies the row by its own company and product
                                    ' columns, unlike the other entries, which use the method's
                                    ' parameters.
                                    totais(48) = totais(48) & "Empresa: " & rsPersonalizacao.Fields("Empresa_udt").Value & " Produto: " & rsPersonalizacao.Fields("Prod_udt").Value & " Personalização: " & rsPersonalizacao.Fields("NumPer_udt").Value & vbNewLine

                                ElseIf Trim(rsPersonalizacao.Fields("UnidadesCRD_udt").Value & "") = "" Or Not IsNumeric(Trim(rsPersonalizacao.Fields("UnidadesCRD_udt").Value & "")) Then
                                    If totais(49) = "" Then
                                        totais(49) = "As unidades de CRD devem conter somente números e são obrigatórias para a obra das personalizações abaixo:" & vbNewLine
                                    End If
                                    totais(49) = totais(49) & "Empresa: " & CStr(empresa) & " Produto: " & CStr(produto) & " Personalização: " & rsPersonalizacao.Fields("NumPer_udt").Value & vbNewLine
                                End If
                            ElseIf IsDBNull(rsPersonalizacao.Fields("UnidadesCRD_udt").Value) = False Then
                                If Trim(rsPersonalizacao.Fields("UnidadesCRD_udt").Value & "") <> "" And Not IsNumeric(Trim(rsPersonalizacao.Fields("UnidadesCRD_udt").Value & "")) Then
                                    If totais(50) = "" Then
                                        totais(50) = "As unidade de CRD devem conter somente números:" & vbNewLine
                                    End If
                                    totais(50) = totais(50) & "Empresa: " & CStr(empresa) & " Produto: " & CStr(produto) & " Personalização: " & rsPersonalizacao.Fields("NumPer_udt").Value & vbNewLine
                                End If
                            End If

                            If rsPersonalizacao.Fields("PorcentCRD_udt").Value & "" <> "" Then
                                ' The CRD percentage, when filled, must be numeric and lie between
                                ' 1 and 999.99 inclusive. For example, 0.5 and 1000 are flagged,
                                ' while 1 and 999.99 pass.
                                If Not IsNumeric(Trim(rsPersonalizacao.Fields("PorcentCRD_udt").Value & "")) Or Double.Parse(rsPersonalizacao.Fields("PorcentCRD_udt").Value & "") > 999.99 Or Double.Parse(rsPersonalizacao.Fields("PorcentCRD_udt").Value & "") < 1 Then
                                    If totais(51) = "" Then
                                        totais(51) = "O percentual de CRD é inválido ou está vazio para as seguintes personalizações:" & vbNewLine
                                    End If
                                    totais(51) = totais(51) & "Empresa: " & CStr(empresa) & " Produto: " & CStr(produto) & " Personalização: " & rsPersonalizacao.Fields("NumPer_udt").Value & vbNewLine
                                End If
                            End If
                    End Select
                Else
                    'INSERT
                    Select Case rsPersonalizacao.Fields("TipoContrato_udt").Value

                        ' These checks repeat the update branch rule for rule. A change to one
                        ' branch has to be made in the other as well, or inserts and updates will
                        ' be judged differently.
                        Case 0, 4 'Venda
                            ' Here the contract type comes from the imported row, because no
                            ' detail row is stored yet. A sale row is checked for the unit value
                            ' and the useful area into slots 19 and 65.
                            If rsPersonalizacao.Fields("ValorUnidade").Value & "" <> "" Then
                                If IsNumeric(rsPersonalizacao.Fields("ValorUnidade").Value) = True And Double.Parse(rsPersonalizacao.Fields("ValorUnidade").Value) > 0 Then
                                    If totais(19) = "" Then
                                        totais(19) = "Para o tipo de contrato 0 - Venda o valor da unidade deve ser 0 para as seguintes personalizações:" & vbNewLine
                                    End If
                                    totais(19) = totais(19) & "Empresa: " & CStr(empresa) & " Produto: " & CStr(produto) & " Personalização: " & rsPersonalizacao.Fields("NumPer_udt").Value & vbNewLine
                                End If

                            End If

                            If Trim(rsPersonalizacao.Fields("AreaUtilConstruida_udt").Value & "") <> "" Then
                                If Double.Parse(rsPersonalizacao.Fields("AreaUtilConstruida_udt").Value) < 0 Or Double.Parse(rsPersonalizacao.Fields("AreaUtilConstruida_udt").Value) > Double.Parse("999999999,99") Or IsNumeric(rsPersonalizacao.Fields("AreaUtilConstruida_udt").Value) = False Then
                                    If totais(65) = "" Then
                                        totais(65) = "A área útil informado para as seguintes personalizações estão incorretos:" & vbNewLine
                                    End If
                                    totais(65) = totais(65) & "Empresa: " & CStr(empresa) & " Produto: " & CStr(produto) & " Personalização: " & rsPersonalizacao.Fields("NumPer_udt").Value & vbNewLine
                                End If
                            End If

                        ' Rental inserts report into the same slots as rental updates, so insert
                        ' and update rows of one batch are listed together under each header.
                        Case 1, 2 'Aluguel
                            If rsPersonalizacao.Fields("DataContrato_udt").Value & "" <> "" Then
                                If IsDate(rsPersonalizacao.Fields("DataContrato_udt").Value) = False Then
                                    If totais(21) = "" Then
                                        totais(21) = "A data do contrato informada para as seguintes personalizações não é valida:" & vbNewLine
                                    End If
                                    totais(21) = totais(21) & "Empresa: " & CStr(empresa) & " Produto: " & CStr(produto) & " Personalização: " & rsPersonalizacao.Fields("NumPer_udt").Value & vbNewLine
                                End If
                            End If

                            ' As in the update branch, only a retention flag of 1 leads to the
                            ' percentage and installment checks.
                            If rsPersonalizacao.Fields("ReterPrimAluguel_udt").Value & "" <> "" Then

                                'tratamento do percentual do 1 aluguel
                                If rsPersonalizacao.Fields("ReterPrimAluguel_udt").Value = 1 Then


                                    If IsDBNull(rsPersonalizacao.Fields("PorcPrimAluguel_udt").Value) Then
                                        If totais(22) = "" Then
                                            totais(22) = "O percentual de retenção deve ser maior que 0 e menor/igual a 100% para as seguintes personalizações:" & vbNewLine
                                        End If
                                        totais(22) = totais(22) & "Empresa: " & CStr(empresa) & " Produto: " & CStr(produto) & " Personalização: " & rsPersonalizacao.Fields("NumPer_udt").Value & vbNewLine
                                    Else
                                        If Double.Parse(rsPersonalizacao.Fields("PorcPrimAluguel_udt").Value) <= 0 Or Double.Parse(rsPersonalizacao.Fields("PorcPrimAluguel_udt").Value) > 100 Then
                                            If totais(22) = "" Then
                                                totais(22) = "O percentual de retenção deve ser maior que 0 e menor/igual a 100% para as seguintes personalizações:" & vbNewLine
                                            End If
                                            totais(22) = totais(22) & "Empresa: " & CStr(empresa) & " Produto: " & CStr(produto) & " Personalização: " & rsPersonalizacao.Fields("NumPer_udt").Value & vbNewLine
                                        End If
                                    End If

                                    'QtdeParcPrimAluguel_udt
                                    If IsDBNull(rsPersonalizacao.Fields("QtdeParcPrimAluguel_udt").Value) = False Then
                                        If IsNumeric(rsPersonalizacao.Fields("QtdeParcPrimAluguel_udt").Value) = False Or rsPersonalizacao.Fields("QtdeParcPrimAluguel_udt").Value < 0 Then
                                            If totais(23) = "" Then
                                                totais(23) = "A quantidade de parcelas para a rentenção deve ser numérico para as seguintes personalizações:" & vbNewLine
                                            End If
                                            totais(23) = totais(23) & "Empresa: " & CStr(empresa) & " Produto: " & CStr(produto) & " Personalização: " & rsPersonalizacao.Fields("NumPer_udt").Value & vbNewLine
                                        ElseIf rsPersonalizacao.Fields("QtdeParcPrimAluguel_udt").Value > 999 Then
                                            If totais(23) = "" Then
                                                totais(23) = "A quantidade de parcelas para a rentenção deve ser menor/igual a 999 para as seguintes personalizações:" & vbNewLine
                                            End If
                                            totais(23) = totais(23) & "Empresa: " & CStr(empresa) & " Produto: " & CStr(produto) & " Personalização: " & rsPersonalizacao.Fields("NumPer_udt").Value & vbNewLine
                                        End If
                                    End If
                                End If
                            Else
                                If totais(24) = "" Then
                                    totais(24) = "Para tipo de contrato aluguel, deve ser informado se será retido o 1º aluguel 0 - Não 1 - Sim, para as seguintes personalizações:" & vbNewLine
                                End If
                                totais(24) = totais(24) & "Empresa: " & CStr(empresa) & " Produto: " & CStr(produto) & " Personalização: " & rsPersonalizacao.Fields("NumPer_udt").Value & vbNewLine
                            End If
                            If IsDBNull(rsPersonalizacao.Fields("ValorUnidade").Value) = False Then
                                If IsNumeric(rsPersonalizacao.Fields("ValorUnidade").Value) = False Or rsPersonalizacao.Fields("ValorUnidade").Value < 0 Then
                                    If totais(25) = "" Then
                                        totais(25) = "O valor da unidade informada deve ser numérico para as seguintes personalizações:" & vbNewLine
                                    End If
                                    totais(25) = totais(25) & "Empresa: " & CStr(empresa) & " Produto: " & CStr(produto) & " Personalização: " & rsPersonalizacao.Fields("NumPer_udt").Value & vbNewLine
                                ElseIf rsPersonalizacao.Fields("ValorUnidade").Value > 99999999999 Then
                                    If totais(26) = "" Then
                                        totais(26) = "O valor da unidade informada deve ser menor/igual a 99.999.999.999 para as seguintes personalizações :" & vbNewLine
                                    End If
                                    totais(26) = totais(26) & "Empresa: " & CStr(empresa) & " Produto: " & CStr(produto) & " Personalização: " & rsPersonalizacao.Fields("NumPer_udt").Value & vbNewLine
                                End If
                            End If
                            'CodPesCapta_udt
                            If rsPersonalizacao.Fields("CodPesCapta_udt").Value & "" = "" Then
                                If totais(27) = "" Then
                                    totais(27) = "Para tipo de contrato aluguel é obrigatório a seleção de um captador, para as seguintes personalizações:" & vbNewLine
                                End If
                                totais(27) = totais(27) & "Empresa: " & CStr(empresa) & " Produto: " & CStr(produto) & " Personalização: " & rsPersonalizacao.Fields("NumPer_udt").Value & vbNewLine
                            End If

                            'DataCapta_udt
                            If IsDate(rsPersonalizacao.Fields("DataCapta_udt").Value) = False Then
                                If totais(28) = "" Then
                                    totais(28) = "Para tipo de contrato aluguel é obrigatório o preenchimento da data de captação, para as seguintes personalizações:" & vbNewLine
                                End If
                                totais(28) = totais(28) & "Empresa: " & CStr(empresa) & " Produto: " & CStr(produto) & " Personalização: " & rsPersonalizacao.Fields("NumPer_udt").Value & vbNewLine
                            End If

                            ' The owner and depositary filters are applied and cleared in the same
                            ' order as in the update branch, so the owner set is unfiltered again
                            ' when the next row begins.
                            If rsProprietario.EOF = False Then
                                rsProprietario.Filter = "NumPer_unp = " & rsPersonalizacao.Fields("NumPer_udt").Value
                                rsProprietario.Requery()

                                If rsProprietario.RecordCount <= 0 Then
                                    If totais(29) = "" Then
                                        totais(29) = "Para tipo de contrato aluguel é obrigatório o preenchimento do proprietário, para as seguintes personalizações: " & vbNewLine
                                    End If
                                    totais(29) = totais(29) & "Empresa: " & CStr(empresa) & " Produto: " & CStr(produto) & " Personalização: " & rsPersonalizacao.Fields("NumPer_udt").Value & vbNewLine
                                Else
                                    While rsProprietario.EOF = False
                                        If rsImpDepositario.EOF = False Then

                                            'realiza o filtro de persoanlizações para a consulta da tabela de depositario.
                                            rsImpDepositario.Filter = "NumPer_und = " & rsPersonalizacao.Fields("NumPer_udt").Value & " AND CodPesUnp_Und = " & rsProprietario.Fields("CodPes_unp").Value
                                            rsImpDepositario.Requery()

                                            If rsImpDepositario.RecordCount <= 0 Then
                                                If totais(29) = "" Then
                                                    totais(29) = "Para tipo de contrato aluguel é obrigatório o preenchimento do depositário para o proprietário, para as seguintes personalizações: " & vbNewLine
                                                End If
                                                totais(29) = totais(29) & "Empresa: " & CStr(empresa) & " Produto: " & CStr(produto) & " Personalização: " & rsPersonalizacao.Fields("NumPer_udt").Value & vbNewLine
                                            End If

                                            'Limpa filtro da tela de depositário
                                            rsImpDepositario.Filter = ""
                                            rsImpDepositario.Requery()

                                        Else
                                            If totais(31) = "" Then
                                                totais(31) = "Para tipo de contrato aluguel é obrigatório o preenchimento do depositário, para as seguintes personalizações:" & vbNewLine
                                            End If
                                            totais(31) = totais(31) & "Empresa: " & CStr(empresa) & " Produto: " & CStr(produto) & " Personalização: " & rsPersonalizacao.Fields("NumPer_udt").Value & vbNewLine
                                        End If
                                        rsProprietario.MoveNext()
                                    End While
                                End If
                                rsProprietario.Filter = ""
                                rsProprietario.Requery()
                            Else
                                If totais(31) = "" Then
                                    totais(31) = "Para tipo de contrato aluguel é obrigatório o preenchimento do proprietário, para as seguintes personalizações:" & vbNewLine
                                End If
                                totais(31) = totais(31) & "Empresa: " & CStr(empresa) & " Produto: " & CStr(produto) & " Personalização: " & rsPersonalizacao.Fields("NumPer_udt").Value & vbNewLine
                            End If

                            If Trim(rsPersonalizacao.Fields("AreaUtilConstruida_udt").Value & "") <> "" Then
                                If Double.Parse(rsPersonalizacao.Fields("AreaUtilConstruida_udt").Value) < 0 Or Double.Parse(rsPersonalizacao.Fields("AreaUtilConstruida_udt").Value) > Double.Parse("999999999,99") Or IsNumeric(rsPersonalizacao.Fields("AreaUtilConstruida_udt").Value) = False Then
                                    If totais(65) = "" Then
                                        totais(65) = "A área útil informado para as seguintes personalizações estão incorretos:" & vbNewLine
                                    End If
                                    totais(65) = totais(65) & "Empresa: " & CStr(empresa) & " Produto: " & CStr(produto) & " Personalização: " & rsPersonalizacao.Fields("NumPer_udt").Value & vbNewLine
                                End If
                            End If

                        ' Shopping inserts use slots 32 to 51, the same as shopping updates.
                        Case 5
                            If Trim(rsPersonalizacao.Fields("TipoUnidShop_udt").Value & "") = "" Then
                                If totais(32) = "" Then
                                    totais(32) = "As seguintes personalizações não possuem o tipo da loja shopping, esse campo é obrigatório para o tipo de contrato 5 - Aluguel shopping:" & vbNewLine
                                End If
                                totais(32) = totais(32) & "Empresa: " & CStr(empresa) & " Produto: " & CStr(produto) & " Personalização: " & rsPersonalizacao.Fields("NumPer_udt").Value & vbNewLine
                            ElseIf CDbl(Trim(rsPersonalizacao.Fields("TipoUnidShop_udt").Value & "")) <> 0 And CDbl(Trim(rsPersonalizacao.Fields("TipoUnidShop_udt").Value & "")) <> 1 And CDbl(Trim(rsPersonalizacao.Fields("TipoUnidShop_udt").Value & "")) <> 2 Then
                                If totais(33) = "" Then
                                    totais(33) = "O tipo de loja shopping deve ser (0 - Loja, 1 - Quiosque ou 2 - Mídia) para as seguintes personalizações:" & vbNewLine
                                End If
                                totais(33) = totais(33) & "Empresa: " & CStr(empresa) & " Produto: " & CStr(produto) & " Personalização: " & rsPersonalizacao.Fields("NumPer_udt").Value & vbNewLine
                            End If
                            If Trim(rsPersonalizacao.Fields("NumLojaShop_udt").Value & "") = "" Then
                                If totais(34) = "" Then
                                    totais(34) = "As seguintes personalizações não possuem o número da loja shopping, esse campo é obrigatório para o tipo de contrato 5 - Aluguel shopping:" & vbNewLine
                                End If
                                totais(34) = totais(34) & "Empresa: " & CStr(empresa) & " Produto: " & CStr(produto) & " Personalização: " & rsPersonalizacao.Fields("NumPer_udt").Value & vbNewLine
                            ElseIf Len(Trim(rsPersonalizacao.Fields("NumLojaShop_udt").Value & "")) > 10 Then
                                If totais(35) = "" Then
                                    totais(35) = "O número da loja é maior que o permitido ou está vazio para as seguintes personalizações:" & vbNewLine
                                End If
                                totais(35) = totais(35) & "Empresa: " & CStr(empresa) & " Produto: " & CStr(produto) & " Personalização: " & rsPersonalizacao.Fields("NumPer_udt").Value & vbNewLine
                            End If
                            If Trim(rsPersonalizacao.Fields("NumFatorLocal_udt").Value & "") = "" Then
                                If totais(36) = "" Then
                                    totais(36) = "As seguintes personalizações não possuem a localização da loja shopping, esse campo é obrigatório para o tipo de contrato 5 - Aluguel shopping:" & vbNewLine
                                End If
                                totais(36) = totais(36) & "Empresa: " & CStr(empresa) & " Produto: " & CStr(produto) & " Personalização: " & rsPersonalizacao.Fields("NumPer_udt").Value & vbNewLine
                            ElseIf If(Trim(rsPersonalizacao.Fields("NumFatorLocal_udt").Value), "") = "" Or Not IsNumeric(rsPersonalizacao.Fields("NumFatorLocal_udt").Value) Or rsPersonalizacao.Fields("NumFatorLocal_udt").Value < 0 Then
                                If totais(37) = "" Then
                                    totais(37) = "A localização é inválida ou está vazia para as seguintes personalizações:" & vbNewLine
                                End If
                                totais(37) = totais(37) & "Empresa: " & CStr(empresa) & " Produto: " & CStr(produto) & " Personalização: " & rsPersonalizacao.Fields("NumPer_udt").Value & vbNewLine
                            ElseIf uniFatorLocalizacaoCrd.LoadByPrimaryKey(empresa, rsPersonalizacao.Fields("NumFatorLocal_udt").Value) = False Then
                                If totais(38) = "" Then
                                    totais(38) = "A localização é inválida ou está vazia para as seguintes personalizações:" & vbNewLine
                                End If
                                totais(38) = totais(38) & "Empresa: " & CStr(empresa) & " Produto: " & CStr(produto) & " Personalização: " & rsPersonalizacao.Fields("NumPer_udt").Value & vbNewLine
                            End If
                            If Trim(rsPersonalizacao.Fields("FrenteShop_udt").Value & "") = "" Then
                                If totais(39) = "" Then
                                    totais(39) = "As seguintes personalizações não possuem o medida da frente(m) da loja shopping, esse campo é obrigatório para o tipo de contrato 5 - Aluguel shopping:" & vbNewLine
                                End If
                                totais(39) = totais(39) & "Empresa: " & CStr(empresa) & " Produto: " & CStr(produto) & " Personalização: " & rsPersonalizacao.Fields("NumPer_udt").Value & vbNewLine
                            ElseIf Not IsNumeric(Trim(rsPersonalizacao.Fields("FrenteShop_udt").Value & "")) Or Double.Parse(Trim(rsPersonalizacao.Fields("FrenteShop_udt").Value & "")) > 99999999999.99 Then
                                If totais(40) = "" Then
                                    totais(40) = "O valor do campo frente(m) é maior que o permitido ou está vazio para as seguintes personalizações:" & vbNewLine
                                End If
                                totais(40) = totais(40) & "Empresa: " & CStr(empresa) & " Produto: " & CStr(produto) & " Personalização: " & rsPersonalizacao.Fields("NumPer_udt").Value & vbNewLine
                            End If
                            If Trim(rsPersonalizacao.Fields("LarguraShop_udt").Value & "") = "" Then
                                If totais(41) = "" Then
                                    totais(41) = "As seguintes personalizações não possuem o medida da largura(m) da loja shopping, esse campo é obrigatório para o tipo de contrato 5 - Aluguel shopping:" & vbNewLine
                                End If
                                totais(41) = totais(41) & "Empresa: " & CStr(empresa) & " Produto: " & CStr(produto) & " Personalização: " & rsPersonalizacao.Fields("NumPer_udt").Value & vbNewLine
                            ElseIf Not IsNumeric(Trim(rsPersonalizacao.Fields("LarguraShop_udt").Value & "")) Or Double.Parse(Trim(rsPersonalizacao.Fields("LarguraShop_udt").Value & "")) > 99999999999.99 Then
                                If totais(42) = "" Then
                                    totais(42) = "O valor do campo largura(m) é maior que o permitido ou está vazio para as seguintes personalizações:" & vbNewLine
                                End If
                                totais(42) = totais(42) & "Empresa: " & CStr(empresa) & " Produto: " & CStr(produto) & " Personalização: " & rsPersonalizacao.Fields("NumPer_udt").Value & vbNewLine
                            End If
                            If Trim(rsPersonalizacao.Fields("ProfundShop_udt").Value & "") = "" Then
                                If totais(43) = "" Then
                                    totais(43) = "As seguintes personalizações não possuem o medida da profundidade(m) da loja shopping, esse campo é obrigatório para o tipo de contrato 5 - Aluguel shopping:" & vbNewLine
                                End If
                                totais(43) = totais(43) & "Empresa: " & CStr(empresa) & " Produto: " & CStr(produto) & " Personalização: " & rsPersonalizacao.Fields("NumPer_udt").Value & vbNewLine
                            ElseIf Not IsNumeric(Trim(rsPersonalizacao.Fields("ProfundShop_udt").Value & "")) Or Double.Parse(Trim(rsPersonalizacao.Fields("ProfundShop_udt").Value & "")) > 99999999999.99 Then
                                If totais(44) = "" Then
                                    totais(44) = "O valor do campo profundidade(m) é maior que o permitido ou está vazio para as seguintes personalizações:" & vbNewLine
                                End If
                                totais(44) = totais(44) & "Empresa: " & CStr(empresa) & " Produto: " & CStr(produto) & " Personalização: " & rsPersonalizacao.Fields("NumPer_udt").Value & vbNewLine
                            End If
                            If Trim(rsPersonalizacao.Fields("AreaUtilConstruida_udt").Value & "") = "" Then
                                If totais(45) = "" Then
                                    totais(45) = "As seguintes personalizações não possuem o medida da área(m) da loja shopping, esse campo é obrigatório para o tipo de contrato 5 - Aluguel shopping:" & vbNewLine
                                End If
                                totais(45) = totais(45) & "Empresa: " & CStr(empresa) & " Produto: " & CStr(produto) & " Personalização: " & rsPersonalizacao.Fields("NumPer_udt").Value & vbNewLine
                            ElseIf Not IsNumeric(Trim(rsPersonalizacao.Fields("AreaUtilConstruida_udt").Value & "")) Or Double.Parse(Trim(rsPersonalizacao.Fields("AreaUtilConstruida_udt").Value & "")) > 99999999999.99 Then
                                If totais(46) = "" Then
                                    totais(46) = "O valor do campo Area(m) é maior que o permitido ou está vazio para as seguintes personalizações:" & vbNewLine
                                End If
                                totais(46) = totais(46) & "Empresa: " & CStr(empresa) & " Produto: " & CStr(produto) & " Personalização: " & rsPersonalizacao.Fields("NumPer_udt").Value & vbNewLine
                            End If
                            If IsDBNull(rsPersonalizacao.Fields("ValorM2_udt").Value) = False Then
                                If Trim(rsPersonalizacao.Fields("ValorM2_udt").Value & "") <> "" And (Not IsNumeric(Trim(rsPersonalizacao.Fields("ValorM2_udt").Value & "")) Or Double.Parse(Trim(rsPersonalizacao.Fields("ValorM2_udt").Value & "")) > 99999999999.99) Then
                                    If totais(47) = "" Then
                                        totais(47) = "O valor por m² é inválido para as seguintes personalizações:" & vbNewLine
                                    End If
                                    totais(47) = totais(47) & "Empresa: " & CStr(empresa) & " Produto: " & CStr(produto) & " Personalização: " & rsPersonalizacao.Fields("NumPer_udt").Value & vbNewLine
                                End If
                            End If

                            ' The construction still comes from the registered unit row. Every row
                            ' that reaches this point has one, because an unregistered unit stops
                            ' the run earlier.
                            uniObraShopping.LoadByPrimaryKey(empresa, uniUnidPer.DefaultView.Fields("Obra_unid").Value)
                            If uniObraShopping.DefaultView.Fields("MetodoCalcCRD_obrs").Value = 1 Then
                                If Trim(rsPersonalizacao.Fields("UnidadesCRD_udt").Value & "") = "" Then
                                    If totais(48) = "" Then
                                        totais(48) = "As seguintes personalizações não possuem a unidades de CRD da loja shopping, esse campo é obrigatório para o tipo de contrato 5 - Aluguel shopping e as suas respectivas obras:" & vbNewLine
                                    End If
                                    totais(48) = totais(48) & "Empresa: " & rsPersonalizacao.Fields("Empresa_udt").Value & " Produto: " & rsPersonalizacao.Fields("Prod_udt").Value & " Personalização: " & rsPersonalizacao.Fields("NumPer_udt").Value & vbNewLine

                                ElseIf Trim(rsPersonalizacao.Fields("UnidadesCRD_udt").Value & "") = "" Or Not IsNumeric(Trim(rsPersonalizacao.Fields("UnidadesCRD_udt").Value & "")) Then
                                    If totais(49) = "" Then
                                        totais(49) = "As unidades de CRD devem conter somente números e são obrigatórias para a obra das personalizações abaixo:" & vbNewLine
                                    End If
                                    totais(49) = totais(49) & "Empresa: " & CStr(empresa) & " Produto: " & CStr(produto) & " Personalização: " & rsPersonalizacao.Fields("NumPer_udt").Value & vbNewLine
                                End If
                            ElseIf IsDBNull(rsPersonalizacao.Fields("UnidadesCRD_udt").Value) = False Then
                                If Trim(rsPersonalizacao.Fields("UnidadesCRD_udt").Value & "") <> "" And Not IsNumeric(Trim(rsPersonalizacao.Fields("UnidadesCRD_udt").Value & "")) Then
                                    If totais(50) = "" Then
                                        totais(50) = "As unidade de CRD devem conter somente números:" & vbNewLine
                                    End If
                                    totais(50) = totais(50) & "Empresa: " & CStr(empresa) & " Produto: " & CStr(produto) & " Personalização: " & rsPersonalizacao.Fields("NumPer_udt").Value & vbNewLine
                                End If
                            End If

                            ' The CRD percentage range, 1 to 999.99, matches the update branch and
                            ' reports into slot 51.
                            If rsPersonalizacao.Fields("PorcentCRD_udt").Value & "" <> "" Then
                                If Not IsNumeric(Trim(rsPersonalizacao.Fields("PorcentCRD_udt").Value & "")) Or Double.Parse(rsPersonalizacao.Fields("PorcentCRD_udt").Value & "") > 999.99 Or Double.Parse(rsPersonalizacao.Fields("PorcentCRD_udt").Value & "") < 1 Then
                                    If totais(51) = "" Then
                                        totais(51) = "O percentual de CRD é inválido ou está vazio para as seguintes personalizações:" & vbNewLine
                                    End If
                                    totais(51) = totais(51) & "Empresa: " & CStr(empresa) & " Produto: " & CStr(produto) & " Personalização: " & rsPersonalizacao.Fields("NumPer_udt").Value & vbNewLine
                                End If
                            End If
                    End Select

                End If

                'Tratamento de campos em updates e inserts

                If rsPersonalizacao.Fields("PorcTaxaAdm_udt").Value & "" <> "" Then
                    ' The administrative fee percentage, when filled, must be numeric and at most
                    ' 100.
                    If Not IsNumeric(rsPersonalizacao.Fields("PorcTaxaAdm_udt").Value) Or Double.Parse(rsPersonalizacao.Fields("PorcTaxaAdm_udt").Value) > 100 Then
                        ' For example, 100 passes and 101 lands in slot 53.
                        If totais(53) = "" Then
                            totais(53) = "O percentual da taxa administrativa deve ser menor/igual a 100% para as seguintes personalizações:" & vbNewLine
                        End If
                        totais(53) = totais(53) & "Empresa: " & CStr(empresa) & " Produto: " & CStr(produto) & " Personalização: " & rsPersonalizacao.Fields("NumPer_udt").Value & vbNewLine
                    End If
                End If
                If rsPersonalizacao.Fields("DiasAlugar_udt").Value & "" <> "" Then
                    ' Days to sell or rent, when filled, must be numeric and at most 9999.
                    If Not IsNumeric(rsPersonalizacao.Fields("DiasAlugar_udt").Value) Or Double.Parse(rsPersonalizacao.Fields("DiasAlugar_udt").Value) > 9999 Then
                        ' For example, 9999 days pass and 10000 land in slot 54.
                        If totais(54) = "" Then
                            totais(54) = "A quantidade de dias para vender/Alugar a unidade para as seguintes personalizações não são válidas:" & vbNewLine
                        End If
                        totais(54) = totais(54) & "Empresa: " & CStr(empresa) & " Produto: " & CStr(produto) & " Personalização: " & rsPersonalizacao.Fields("NumPer_udt").Value & vbNewLine
                    End If
                End If
                If rsPersonalizacao.Fields("ValCondominio_udt").Value & "" <> "" Then
                    ' The condominium value, when filled, must be numeric and at most 999999999.
                    If Not IsNumeric(rsPersonalizacao.Fields("ValCondominio_udt").Value) Or Double.Parse(rsPersonalizacao.Fields("ValCondominio_udt").Value) > 999999999.0 Then
                        ' For example, 999999999 passes and 1000000000 lands in slot 55.
                        If totais(55) = "" Then
                            totais(55) = "O valor do condominio para as seguintes personalizações não são válidos:" & vbNewLine
                        End If
                        totais(55) = totais(55) & "Empresa: " & CStr(empresa) & " Produto: " & CStr(produto) & " Personalização: " & rsPersonalizacao.Fields("NumPer_udt").Value & vbNewLine
                    End If
                End If

                If IsDBNull(rsPersonalizacao.Fields("QtdeQuarto_udt").Value) = False Then
                    ' Room, suite, garage and bathroom counts must each be between 0 and 9999 when
                    ' present. A negative count is reported in the "negative" slot and not in the
                    ' range slot.
                    If Double.Parse(rsPersonalizacao.Fields("QtdeQuarto_udt").Value) < 0 Then
                        ' For example, a bedroom count of -1 lands in slot 56.
                        If totais(56) = "" Then
                            totais(56) = "A quantidade de quartos não pode ser negativo para as seguintes personalizações:" & vbNewLine
                        End If
                        totais(56) = totais(56) & "Empresa: " & CStr(empresa) & " Produto: " & CStr(produto) & " Personalização: " & rsPersonalizacao.Fields("NumPer_udt").Value & vbNewLine
                    End If
                    ' For example, a count of 10000 lands in slot 57, while 9999 passes. No value
                    ' can land in both slots, since it is either below 0 or above 9999.
                    If Double.Parse(rsPersonalizacao.Fields("QtdeQuarto_udt").Value) > 9999 Or IsNumeric(Double.Parse(rsPersonalizacao.Fields("QtdeQuarto_udt").Value)) = False Then
                        If totais(57) = "" Then
                            totais(57) = "A quantidade de quantos informada para as seguintes personalizações estão incorretas:" & vbNewLine
                        End If
                        totais(57) = totais(57) & "Empresa: " & CStr(empresa) & " Produto: " & CStr(produto) & " Personalização: " & rsPersonalizacao.Fields("NumPer_udt").Value & vbNewLine
                    End If
                End If

                If IsDBNull(rsPersonalizacao.Fields("QtdeSuite_udt").Value) = False Then
                    ' Suites use slots 58 and 59 under the same rules as bedrooms.
                    If Double.Parse(rsPersonalizacao.Fields("QtdeSuite_udt").Value) < 0 Then
                        If totais(58) = "" Then
                            totais(58) = "A quantidade de suites não pode ser negativo para as seguintes personalizações:" & vbNewLine
                        End If
                        totais(58) = totais(58) & "Empresa: " & CStr(empresa) & " Produto: " & CStr(produto) & " Personalização: " & rsPersonalizacao.Fields("NumPer_udt").Value & vbNewLine
                    End If
                    If Double.Parse(rsPersonalizacao.Fields("QtdeSuite_udt").Value) > 9999 Or IsNumeric(Double.Parse(rsPersonalizacao.Fields("QtdeSuite_udt").Value)) = False Then
                        If totais(59) = "" Then
                            totais(59) = "A quantidade de suítes informada para as seguintes personalizações estão incorretas:" & vbNewLine
                        End If
                        totais(59) = totais(59) & "Empresa: " & CStr(empresa) & " Produto: " & CStr(produto) & " Personalização: " & rsPersonalizacao.Fields("NumPer_udt").Value & vbNewLine
                    End If
                End If
                If IsDBNull(rsPersonalizacao.Fields("QtdeGaragem_udt").Value) = False Then
                    ' Garage spaces use slots 60 and 61 under the same rules as bedrooms.
                    If Double.Parse(rsPersonalizacao.Fields("QtdeGaragem_udt").Value) < 0 Then
                        If totais(60) = "" Then
                            totais(60) = "O valor da quantidade de garagens não pode ser negativo para as seguintes personalizações:" & vbNewLine
                        End If
                        totais(60) = totais(60) & "Empresa: " & CStr(empresa) & " Produto: " & CStr(produto) & " Personalização: " & rsPersonalizacao.Fields("NumPer_udt").Value & vbNewLine
                    End If
                    If Double.Parse(rsPersonalizacao.Fields("QtdeGaragem_udt").Value) > 9999 Or IsNumeric(Double.Parse(rsPersonalizacao.Fields("QtdeGaragem_udt").Value)) = False Then
                        If totais(61) = "" Then
                            totais(61) = "A quantidade de vagas de garagens informada para as seguintes personalizações estão incorretas:" & vbNewLine
                        End If
                        totais(61) = totais(61) & "Empresa: " & CStr(empresa) & " Produto: " & CStr(produto) & " Personalização: " & rsPersonalizacao.Fields("NumPer_udt").Value & vbNewLine
                    End If
                End If

                If IsDBNull(rsPersonalizacao.Fields("QtdeBanheiros_udt").Value) = False Then
                    ' Bathrooms use slots 62 and 63 under the same rules as bedrooms.
                    If Double.Parse(rsPersonalizacao.Fields("QtdeBanheiros_udt").Value) < 0 Then
                        If totais(62) = "" Then
                            totais(62) = "A quantidade de banheiros não pode ser negativo para as seguintes personalizações:" & vbNewLine
                        End If
                        totais(62) = totais(62) & "Empresa: " & CStr(empresa) & " Produto: " & CStr(produto) & " Personalização: " & rsPersonalizacao.Fields("NumPer_udt").Value & vbNewLine
                    End If
                    If Double.Parse(rsPersonalizacao.Fields("QtdeBanheiros_udt").Value) > 9999 Or IsNumeric(Double.Parse(rsPersonalizacao.Fields("QtdeBanheiros_udt").Value)) = False Then
                        If totais(63) = "" Then
                            totais(63) = "A quantidade de banheiros informado para as seguintes personalizações estão incorretas:" & vbNewLine
                        End If
                        totais(63) = totais(63) & "Empresa: " & CStr(empresa) & " Produto: " & CStr(produto) & " Personalização: " & rsPersonalizacao.Fields("NumPer_udt").Value & vbNewLine
                    End If
                End If

                ' Suites given without a bedroom count are reported in slot 64 under the same text
                ' as slot 70.
                If IsDBNull(rsPersonalizacao.Fields("QtdeSuite_udt").Value) = False AndAlso IsDBNull(rsPersonalizacao.Fields("QtdeQuarto_udt").Value) = True Then
                    ' This rule needs only a null bedroom count, so any suite value, even 0,
                    ' triggers it.
                    If totais(64) = "" Then
                        totais(64) = "A quantidade de suites informado não pode ser maior que a quantidade de quartos para as seguintes personalizações:" & vbNewLine
                    End If
                    totais(64) = totais(64) & "Empresa: " & CStr(empresa) & " Produto: " & CStr(produto) & " Personalização: " & rsPersonalizacao.Fields("NumPer_udt").Value & vbNewLine
                End If

                If IsDBNull(rsPersonalizacao.Fields("QtdeSuite_udt").Value) = False AndAlso IsDBNull(rsPersonalizacao.Fields("QtdeQuarto_udt").Value) = False Then
                    ' Suites may not outnumber bedrooms. For example, 3 suites and 2 bedrooms are
                    ' flagged, while 2 and 2 pass.
                    If Double.Parse(rsPersonalizacao.Fields("QtdeSuite_udt").Value) > Double.Parse(rsPersonalizacao.Fields("QtdeQuarto_udt").Value) Then
                        If totais(70) = "" Then
                            totais(70) = "A quantidade de suites informado não pode ser maior que a quantidade de quartos para as seguintes personalizações:" & vbNewLine
                        End If
                        totais(70) = totais(70) & "Empresa: " & CStr(empresa) & " Produto: " & CStr(produto) & " Personalização: " & rsPersonalizacao.Fields("NumPer_udt").Value & vbNewLine
                    End If
                End If

                If Trim(rsPersonalizacao.Fields("AreaTotalConstruida_udt").Value & "") <> "" Then
                    ' The total built area must lie between 0 and 999999999.99.
                    If Double.Parse(rsPersonalizacao.Fields("AreaTotalConstruida_udt").Value) < 0 Or Double.Parse(rsPersonalizacao.Fields("AreaTotalConstruida_udt").Value) > Double.Parse("999999999,99") Or IsNumeric(rsPersonalizacao.Fields("AreaTotalConstruida_udt").Value) = False Then
                        ' For example, 1000000000 lands in slot 66. A blank total area skips the
                        ' rule.
                        If totais(66) = "" Then
                            totais(66) = "A da área total informado para as seguintes personalizações estão incorretos:" & vbNewLine
                        End If
                        totais(66) = totais(66) & "Empresa: " & CStr(empresa) & " Produto: " & CStr(produto) & " Personalização: " & rsPersonalizacao.Fields("NumPer_udt").Value & vbNewLine
                    End If
                End If

                If Trim(rsPersonalizacao.Fields("AreaTerreno_udt").Value & "") <> "" Then
                    ' The land area must lie between 0 and 999999999.99.
                    If Double.Parse(rsPersonalizacao.Fields("AreaTerreno_udt").Value) < 0 Or Double.Parse(rsPersonalizacao.Fields("AreaTerreno_udt").Value) > Double.Parse("999999999,99") Or IsNumeric(rsPersonalizacao.Fields("AreaTerreno_udt").Value) = False Then
                        ' The land area uses the same range as the total area and reports into
                        ' slot 67.
                        If totais(67) = "" Then
                            totais(67) = "O valor da área terreno informado para as seguintes personalizações estão incorretos:" & vbNewLine
                        End If
                        totais(67) = totais(67) & "Empresa: " & CStr(empresa) & " Produto: " & CStr(produto) & " Personalização: " & rsPersonalizacao.Fields("NumPer_udt").Value & vbNewLine
                    End If
                End If

                If Trim(rsPersonalizacao.Fields("TipoImovelDAI_udt").Value & "") <> "" Then
                    ' The DAI property type must be numeric and from 2 to 27. For example, 1 is
                    ' flagged and 2 and 27 pass.
                    If Not IsNumeric(rsPersonalizacao.Fields("TipoImovelDAI_udt").Value) Or rsPersonalizacao.Fields("TipoImovelDAI_udt").Value <= 1 Or rsPersonalizacao.Fields("TipoImovelDAI_udt").Value > 27 Then
                        If totais(68) = "" Then
                            totais(68) = "O tipo imóvel DAI informado para as seguintes personalizações estão incorretos:" & vbNewLine
                        End If
                        totais(68) = totais(68) & "Empresa: " & CStr(empresa) & " Produto: " & CStr(produto) & " Personalização: " & rsPersonalizacao.Fields("NumPer_udt").Value & vbNewLine
                    End If
                End If

                If Trim(rsPersonalizacao.Fields("DescricaoImovel").Value & "") <> "" Then
                    ' The property description is limited to 8000 characters.
                    If Len(rsPersonalizacao.Fields("DescricaoImovel").Value) > 8000 Then
                        ' For example, a description of 8001 characters lands in slot 69.
                        If totais(69) = "" Then
                            totais(69) = "A descrição imóvel  informado deve ter 8000 caracteres para as seguintes personalizações:" & vbNewLine
                        End If
                        totais(69) = totais(69) & "Empresa: " & CStr(empresa) & " Produto: " & CStr(produto) & " Personalização: " & rsPersonalizacao.Fields("NumPer_udt").Value & vbNewLine
                    End If
                End If

                'VALIDAÇÕES MULTIPROPRIEDADE
                If Not String.IsNullOrEmpty(rsPersonalizacao.Fields("TipoUnidMultipropriedade_udt").Value & "") Then
                    ' Only 0 (physical) and 1 (fraction) are valid. The checks below still run for
                    ' other values but match neither type.
                    If rsPersonalizacao.Fields("TipoUnidMultipropriedade_udt").Value < 0 OrElse rsPersonalizacao.Fields("TipoUnidMultipropriedade_udt").Value > 1 Then
                        ' For example, a type of 2 or -1 lands in slot 73. The comparison is made
                        ' only when the field is not empty.
                        If totais(73) = "" Then
                            totais(73) = "O Tipo de unidade multipropriedade deve ser 0 - Fisica ou 1 - Fração para as seguintes personalizações:" & vbNewLine
                        End If

                        totais(73) = totais(73) & "Empresa: " & CStr(empresa) & " Produto: " & CStr(produto) & " Personalização: " & rsPersonalizacao.Fields("NumPer_udt").Value & vbNewLine

                    End If

                    If rsPersonalizacao.Fields("TipoUnidMultipropriedade_udt").Value = 0 Then
                        ' A physical unit must not name a parent.
                        If Not String.IsNullOrEmpty(rsPersonalizacao.Fields("NumUnidFisica_udt").Value & "") Then

                            ' A physical unit with any parent number lands in slot 74.
                            If totais(74) = "" Then
                                totais(74) = "Unidades Fisicas, não podem receber uma unidade pai para as seguintes personalizações:" & vbNewLine
                            End If
                            totais(74) = totais(74) & "Empresa: " & CStr(empresa) & " Produto: " & CStr(produto) & " Personalização: " & rsPersonalizacao.Fields("NumPer_udt").Value & vbNewLine

                        End If

                    End If

                    If rsPersonalizacao.Fields("TipoUnidMultipropriedade_udt").Value = 1 Then
                        ' A fraction must name a parent.
                        If String.IsNullOrEmpty(rsPersonalizacao.Fields("NumUnidFisica_udt").Value & "") Then

                            ' A fraction with a blank parent number lands in slot 75.
                            If totais(75) = "" Then
                                totais(75) = "Unidades do tipo fração devem possuir uma unidade pai, para as seguintes personalizações:" & vbNewLine
                            End If
                            totais(75) = totais(75) & "Empresa: " & CStr(empresa) & " Produto: " & CStr(produto) & " Personalização: " & rsPersonalizacao.Fields("NumPer_udt").Value & vbNewLine

                        End If
                    End If

                    'verificando se a unidade já é uma unidade pai
                    If uniUnidadeDetalhe.DefaultView.EOF = False Then
                        ' This checks the stored row. Only a unit that is stored as physical (0)
                        ' and has another unit pointing to it as parent is blocked from becoming a
                        ' fraction (1).
                        If uniUnidadeDetalhe.DefaultView.Fields("TipoUnidMultipropriedade_udt").Value & "" = "0" Then
                            'uma unidade fisica não pode trocar para unidade do tipo fração caso ela já esteja sendo usada como pai.
                            If rsPersonalizacao.Fields("TipoUnidMultipropriedade_udt").Value = 1 Then
                                ' Changing a parent into a fraction would leave its fractions
                                ' pointing at a fraction. Slot 78 refuses that same situation when
                                ' a parent is first assigned.
                                If PersonalizacaoEstaSendoUsadaComoUnidadePai(empresa, produto, rsPersonalizacao.Fields("NumPer_udt").Value) Then
                                    ' PersonalizacaoEstaSendoUsadaComoUnidadePai is asked about
                                    ' this personalization within the same company and product,
                                    ' and a True answer lands in slot 79.
                                    If totais(79) = "" Then
                                        totais(79) = "A unidade já está sendo usada como pai e não poderá alterar o seu tipo para as seguintes personalizações:" & vbNewLine
                                    End If

                                    totais(79) = totais(79) & "Empresa: " & CStr(empresa) & " Produto: " & CStr(produto) & " Personalização: " & rsPersonalizacao.Fields("NumPer_udt").Value & vbNewLine
                                End If
                            End If
                        End If

                    End If
                End If
                ' This runs even when the multiproperty type is blank. A parent number with an
                ' empty type fails the "1" comparison and goes to slot 76.
                If Not String.IsNullOrEmpty(rsPersonalizacao.Fields("NumUnidFisica_udt").Value & "") Then
                    'diferente de unidade física.
                    If rsPersonalizacao.Fields("TipoUnidMultipropriedade_udt").Value & "" <> "1" Then
                        ' For a type-0 row that names a parent, this slot and slot 74 both fire,
                        ' so the row is listed under both headers.
                        If totais(76) = "" Then
                            totais(76) = "Unidades físicas não podem receber uma unidade pai para as seguintes personalizações:" & vbNewLine
                        End If
                        totais(76) = totais(76) & "Empresa: " & CStr(empresa) & " Produto: " & CStr(produto) & " Personalização: " & rsPersonalizacao.Fields("NumPer_udt").Value & vbNewLine
                    End If
                    ' The parent is looked up within the same company and product. When no detail
                    ' row is found for the parent number, no message is added.
                    uniUnidadeDetalhePai = ConsultarUnidadeDetalhePorPersonalizacao(empresa, produto, rsPersonalizacao.Fields("NumUnidFisica_udt").Value)
                    'validando o tipo da unidade pai informada, não se pode receber uma unidade do tipo fração como pai.
                    If Not uniUnidadeDetalhePai.DefaultView.EOF Then
                        ' A parent must not itself be a fraction, so fractions never chain.
                        If uniUnidadeDetalhePai.DefaultView.Fields("TipoUnidMultipropriedade_udt").Value & "" = "1" Then
                            ' The parent's type is compared as text, so only a stored value that
                            ' reads "1" lands in slot 78.
                            If totais(78) = "" Then
                                totais(78) = "A unidade pai informada é do tipo fração para as seguintes personalizações:" & vbNewLine
                            End If
                            totais(78) = totais(78) & "Empresa: " & CStr(empresa) & " Produto: " & CStr(produto) & " Personalização: " & rsPersonalizacao.Fields("NumPer_udt").Value & vbNewLine
                        End If
                    End If

                End If
                ' This advances to the next imported row. Every check above reads the current row,
                ' so it must stay last in the loop.
                rsPersonalizacao.MoveNext()

            End While

            'verificar personalizações duplicadas
            Global.Talledex.UAU.DAL.UAUADODBUtil.PreencherComRecordset(dtPersonalizacoes, rsPersonalizacao)

            ' This groups the imported rows by personalization number. Each group counts only rows
            ' whose number is not 0. Example: numbers 5, 5, 0 and 0 give a count of 2 for 5, which
            ' is flagged, and a count of 0 for the zero group, which is not.
            Dim query As Object = dtPersonalizacoes.AsEnumerable().GroupBy(Function(row) New With {Key .NumPerson = row.Field(Of Integer)("NumPer_udt")}, Function(row) row, Function(grupoPerson, a) New With {grupoPerson, .Group = a}).Select(Function(a) New With {.Personalizacao = a.grupoPerson, .QuantidadePer = a.Group.Count(Function(x) x.Field(Of Integer)("NumPer_udt") <> 0)})

            ' Each group yields one entry holding the number and its non-zero count, and only
            ' counts above 1 produce output.
            For Each line As Object In query

                ' A count above 1 means the same number appears more than once in the import.
                If Double.Parse(line.QuantidadePer.ToString()) > 1 Then
                    If totais(10) = "" Then
                        totais(10) = "Existem personalizações duplicadas: " & vbNewLine

                    End If
                    totais(11) = totais(11) & "Empresa: " & CStr(empresa) & " Produto: " & CStr(produto) & " Personalização: " & line.Personalizacao.NumPerson & vbNewLine

                End If

            Next

            ' Each non-empty slot ends in a line break and gets a second one here, so a blank line
            ' separates one rule's group from the next.
            total = ""
            ' UBound is 79, so the join visits all 80 slots in index order.
            For linhas = 0 To UBound(totais)
                If totais(linhas) <> "" Then
                    total = total + totais(linhas) + vbNewLine
                End If
            Next

            ' Sucesso stays True, as set before the loop, only when every slot is empty.
            If total <> "" Then
                ' Once any slot holds text, Sucesso is lowered and the joined text becomes the
                ' message.
                resultado.Sucesso = False
                resultado.Mensagem = total
            End If
            ' On the normal path resultado is returned here; the early exits return it from inside
            ' the loop instead.
            ValidarDadosImpotDetalheImovel = resultado


        Catch ex As Exception
            ' Any error from a lookup or a parse reaches the caller unchanged, and no partial
            ' result is returned.
            Throw
        End Try

    End Function

#End Region
End Class
