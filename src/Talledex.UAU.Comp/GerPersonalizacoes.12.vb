' Validates a batch of depositário rows for one company and product before import, and returns a
' ResultadoExecucao holding Sucesso and a message. Rows are checked in order, and the first
' structural problem returns at once with only that message: a missing or unregistered
' personalization, a missing or invalid owner, a missing unit detail or owner link, or a missing
' depositário code. Later field checks instead accumulate into per-category messages in
' strMsgErro. Unit details and owner links missing from the database are accepted when
' rsPersonalizacao or rsProprientario holds a matching row. After the loop, LINQ groups over a
' DataTable copy check the totals for each personalization, and all accumulated categories are
' joined into one message.
Imports System.Data.OleDb
Imports UAUREPO = Talledex.UAU.Repositorio

Partial Public Class GerPersonalizacoes

    ''' <summary>
    ''' rsImpDepositario holds the rows being validated, while rsPersonalizacao and rsProprientario
    ''' are consulted only as fallbacks when the database lacks a unit detail or owner link. Empresa
    ''' and Produto apply to every row.
    ''' </summary>
    Public Function ValidarDadosImpotDepositario(rsImpDepositario As UAUADODB.Recordset, rsPersonalizacao As UAUADODB.Recordset, rsProprientario As UAUADODB.Recordset, Empresa As Int16, Produto As Integer) As ResultadoExecucao

        Dim ResultadoExecucao As New ResultadoExecucao
        Dim lngIndice, lngIndice2 As Int32
        ' Thirteen slots, indices 0 to 12, one per error category. A slot gets its header text on
        ' the first hit and then one "Empresa/Produto/Personalização" line per offending row, and
        ' the final join walks the slots in index order.
        Dim strMsgErro(12) As String
        Dim objUnidadePer As New UAUREPO.UnidadePer
        Dim objPessoas As New UAUREPO.Pessoas
        Dim GerPes As New GerPessoas
        Dim objSecuriContrato As New UAUREPO.SecuritizacaoContrato
        Dim GerSecur As New GerSecuritizacao
        Dim strMsgErro1 As String
        Dim objDataTable As New DataTable
        Dim objUnidadeDet As New UAUREPO.UnidadeDetalhe
        Dim objUnidadeProprietario As New UAUREPO.UnidadeProprietario


        Try


            ' Starts as success, and any failed check below flips it to False.
            ResultadoExecucao.Sucesso = True

            ' An empty recordset skips every check, so the function returns Sucesso True with no
            ' message.
            If rsImpDepositario.EOF = False Then
                ' Rewinds so every row is checked, wherever the caller left the cursor.
                rsImpDepositario.MoveFirst()

                Do While rsImpDepositario.EOF = False
                    ' Appending "" lets a null number be tested as blank text. This and the checks
                    ' through the one on the depositário code return immediately, so the returned
                    ' message holds only this category, even if earlier rows had already filled
                    ' slots 5 to 9.
                    If Trim(rsImpDepositario.Fields("NumPer_und").Value & "") = "" Then
                        If strMsgErro(0) = "" Then
                            strMsgErro(0) = " O número da personalização, é obrigatório para o depositário:" & vbCrLf
                        End If
                        ResultadoExecucao.Sucesso = False
                        ResultadoExecucao.Mensagem = strMsgErro(0)
                        Return ResultadoExecucao
                    End If
                    ' An empty lookup result for this company, product and number means the
                    ' personalization is not registered.
                    If ConsultarUnidadePerPorChave(Empresa, Produto, rsImpDepositario.Fields("NumPer_und").Value).DefaultView.EOF Then
                        If strMsgErro(0) = "" Then
                            strMsgErro(0) = "As seguintes personalizações não estão cadastradas:" & vbCrLf
                        End If
                        strMsgErro(0) = strMsgErro(0) & "Empresa: " & CStr(Empresa) & " Produto: " & CStr(Produto) & " Personalização: " & rsImpDepositario.Fields("NumPer_und").Value & vbCrLf
                        ResultadoExecucao.Sucesso = False
                        ResultadoExecucao.Mensagem = strMsgErro(0)
                        Return ResultadoExecucao
                    End If

                    If Trim(rsImpDepositario.Fields("CodPesUnp_Und").Value & "") = "" Then
                        If strMsgErro(1) = "" Then
                            strMsgErro(1) = "As seguintes personalizações não possuem o código do proprietário:" & vbCrLf
                        End If
                        strMsgErro(1) = strMsgErro(1) & "Empresa: " & CStr(Empresa) & " Produto: " & CStr(Produto) & " Personalização: " & rsImpDepositario.Fields("NumPer_und").Value & vbCrLf
                        ResultadoExecucao.Sucesso = False
                        ResultadoExecucao.Mensagem = strMsgErro(1)
                        Return ResultadoExecucao
                    End If

                    ' Loads the unit detail by company, number and product. CInt raises an
                    ' exception on a non-numeric number, and the Catch block rethrows it.
                    objUnidadeDet.LoadByPrimaryKey(Empresa, CInt(rsImpDepositario.Fields("NumPer_und").Value), Produto)

                    ' When the database has no unit detail, the row is still accepted if the
                    ' accompanying personalization recordset contains a row with the same
                    ' NumPer_udt.
                    If objUnidadeDet.DefaultView.EOF = True Then

                        rsPersonalizacao.Filter = "NumPer_udt = " & rsImpDepositario.Fields("NumPer_und").Value
                        rsPersonalizacao.Requery()

                        If rsPersonalizacao.RecordCount <= 0 Then
                            If strMsgErro(1) = "" Then
                                strMsgErro(1) = "Não possui dados da unidade detalhe cadastrada, não é possível cadastrar o depositário para as seguintes personalizações: " & vbCrLf
                            End If
                            strMsgErro(1) = strMsgErro(1) & "Empresa: " & CStr(Empresa) & " Produto: " & CStr(Produto) & " Personalização: " & rsImpDepositario.Fields("NumPer_und").Value & vbCrLf
                            ResultadoExecucao.Mensagem = strMsgErro(1)
                            ResultadoExecucao.Sucesso = False
                            Return ResultadoExecucao
                        Else
                            ' Clearing the filter leaves rsPersonalizacao showing all rows again
                            ' for the following rows and for the caller.
                            rsPersonalizacao.Filter = ""
                            rsPersonalizacao.Requery()
                        End If

                    End If

                    ' OrElse ensures the comparison with 0 runs only after IsNumeric has passed.
                    If Not (IsNumeric(rsImpDepositario.Fields("CodPesUnp_Und").Value)) OrElse rsImpDepositario.Fields("CodPesUnp_Und").Value = 0 Then
                        If strMsgErro(2) = "" Then
                            strMsgErro(2) = "O código do proprietário deve ser númerico e maior que zero para seguintes personalizações:" & vbCrLf
                        End If
                        strMsgErro(2) = strMsgErro(2) & "Empresa: " & CStr(Empresa) & " Produto: " & CStr(Produto) & " Personalização: " & rsImpDepositario.Fields("NumPer_und").Value & vbCrLf
                        ResultadoExecucao.Mensagem = strMsgErro(2)
                        ResultadoExecucao.Sucesso = False
                        Return ResultadoExecucao
                    End If

                    ' An empty result means no person was found for the owner code.
                    If GerPes.ConsultarPessoasAtivaPorChave(rsImpDepositario.Fields("CodPesUnp_Und").Value).DefaultView.EOF Then
                        If strMsgErro(3) = "" Then
                            strMsgErro(3) = "O código do proprietário informado nas seguintes personalizações não existe:" & vbCrLf
                        End If
                        strMsgErro(3) = strMsgErro(3) & "Empresa: " & CStr(Empresa) & " Produto: " & CStr(Produto) & " Personalização: " & rsImpDepositario.Fields("NumPer_und").Value & vbCrLf
                        ResultadoExecucao.Mensagem = strMsgErro(3)
                        ResultadoExecucao.Sucesso = False
                        Return ResultadoExecucao
                    End If

                    ' Loads the owner-to-unit link with the key order owner, company, number,
                    ' product, which differs from the unit detail load above.
                    objUnidadeProprietario.LoadByPrimaryKey(rsImpDepositario.Fields("CodPesUnp_Und").Value, Empresa, rsImpDepositario.Fields("NumPer_und").Value, Produto)

                    If objUnidadeProprietario.DefaultView.EOF = True Then
                        ' When rsProprientario is empty there is nothing to fall back on, so
                        ' control goes straight to the error branch below.
                        If rsProprientario.RecordCount > 0 Then
                            ' The filter matches on owner code alone, so any row for this owner in
                            ' the imported owners satisfies the check, whichever personalization
                            ' that row belongs to.
                            rsProprientario.Filter = "CodPes_unp = " & rsImpDepositario.Fields("CodPesUnp_Und").Value
                            rsProprientario.Requery()

                            If rsProprientario.RecordCount <= 0 Then
                                If strMsgErro(1) = "" Then
                                    strMsgErro(1) = "Não possui dados do proprietário cadastrado, não é possível cadastrar o depositário para as seguintes personalizações: " & vbCrLf
                                End If
                                strMsgErro(1) = strMsgErro(1) & "Empresa: " & CStr(Empresa) & " Produto: " & CStr(Produto) & " Personalização: " & rsImpDepositario.Fields("NumPer_und").Value & vbCrLf
                                ResultadoExecucao.Mensagem = strMsgErro(1)
                                ResultadoExecucao.Sucesso = False
                                Return ResultadoExecucao
                            Else
                                ' Restores the unfiltered owners recordset before the next row.
                                rsProprientario.Filter = ""
                                rsProprientario.Requery()
                            End If
                        Else
                            If strMsgErro(1) = "" Then
                                strMsgErro(1) = "Não possui dados do proprietário cadastrado, não é possível cadastrar o depositário para as seguintes personalizações: " & vbCrLf
                            End If
                            strMsgErro(1) = strMsgErro(1) & "Empresa: " & CStr(Empresa) & " Produto: " & CStr(Produto) & " Personalização: " & rsImpDepositario.Fields("NumPer_und").Value & vbCrLf
                            ResultadoExecucao.Mensagem = strMsgErro(1)
                            ResultadoExecucao.Sucesso = False
                            Return ResultadoExecucao
                        End If
                    End If

                    ' This is the last immediate-return check; a blank depositário code stops
                    ' validation.
                    If Trim(rsImpDepositario.Fields("CodPes_und").Value & "") = "" Then
                        If strMsgErro(4) = "" Then
                            strMsgErro(4) = "As seguintes personalizações não possuem o código do depositário:" & vbCrLf
                        End If
                        strMsgErro(4) = strMsgErro(4) & "Empresa: " & CStr(Empresa) & " Produto: " & CStr(Produto) & " Personalização: " & rsImpDepositario.Fields("NumPer_und").Value & vbCrLf
                        ResultadoExecucao.Mensagem = strMsgErro(4)
                        ResultadoExecucao.Sucesso = False
                        Return ResultadoExecucao
                    End If

                    ' From here on, failures are only recorded and the loop continues, so a single
                    ' call can report many rows across several categories.
                    If rsImpDepositario.Fields("CodPes_und").Value = 0 Or Not (IsNumeric(rsImpDepositario.Fields("CodPes_und").Value)) Then
                        If strMsgErro(5) = "" Then
                            strMsgErro(5) = "O código do depositário deve ser númerico e maior que zero para seguintes personalizações:" & vbCrLf
                        End If
                        strMsgErro(5) = strMsgErro(5) & "Empresa: " & CStr(Empresa) & " Produto: " & CStr(Produto) & " Personalização: " & rsImpDepositario.Fields("NumPer_und").Value & vbCrLf
                    End If

                    ' Records the depositário as missing when the person lookup returns no row.
                    If GerPes.ConsultarPessoasAtivaPorChave(rsImpDepositario.Fields("CodPes_und").Value).DefaultView.EOF Then
                        If strMsgErro(6) = "" Then
                            strMsgErro(6) = "O código do depositário informado nas seguintes personalizações não existe:" & vbCrLf
                        End If
                        strMsgErro(6) = strMsgErro(6) & "Empresa: " & CStr(Empresa) & " Produto: " & CStr(Produto) & " Personalização: " & rsImpDepositario.Fields("NumPer_und").Value & vbCrLf
                    End If

                    ' The percentage must be present, numeric, above 0 and at most 100. For
                    ' example, 0 and 100.5 are rejected and 100 is accepted, and a null value gets
                    ' the same message as an out-of-range one.
                    If IsDBNull(rsImpDepositario.Fields("PorcDeposito_Und").Value) Then
                        If strMsgErro(7) = "" Then
                            strMsgErro(7) = "O percentual do depositário das seguintes unidades não foi informado ou está maior que 100%:" & vbCrLf
                        End If
                        strMsgErro(7) = strMsgErro(7) & "Empresa: " & CStr(Empresa) & " Produto: " & CStr(Produto) & " Personalização: " & rsImpDepositario.Fields("NumPer_und").Value & vbCrLf
                    ElseIf Not IsNumeric(Trim(rsImpDepositario.Fields("PorcDeposito_Und").Value)) OrElse Double.Parse(rsImpDepositario.Fields("PorcDeposito_Und").Value) <= 0 OrElse Double.Parse(rsImpDepositario.Fields("PorcDeposito_Und").Value) > 100 Then
                        If strMsgErro(7) = "" Then
                            strMsgErro(7) = "O percentual do depositário das seguintes unidades não foi informado ou está maior que 100%:" & vbCrLf
                        End If
                        strMsgErro(7) = strMsgErro(7) & "Empresa: " & CStr(Empresa) & " Produto: " & CStr(Produto) & " Personalização: " & rsImpDepositario.Fields("NumPer_und").Value & vbCrLf
                    End If

                    ' The transfer type must be present, numeric and between 0 and 2 inclusive.
                    ' For example, 3 and -1 are rejected.
                    If IsDBNull(rsImpDepositario.Fields("TipoRepasse_und").Value) Then
                        If strMsgErro(8) = "" Then
                            strMsgErro(8) = "O valor informado para tipo de repasse para as seguintes personalizações é inválido, só são aceitos os valores 0(o cliente irá buscar o dinheiro),1(será realizado o depósito em cheque) ou 2(será realizado repasse bancário.):" & vbCrLf
                        End If
                        strMsgErro(8) = strMsgErro(8) & "Empresa: " & CStr(Empresa) & " Produto: " & CStr(Produto) & " Personalização: " & rsImpDepositario.Fields("NumPer_und").Value & vbCrLf

                    ElseIf Not IsNumeric(Trim(rsImpDepositario.Fields("TipoRepasse_und").Value)) OrElse Double.Parse(rsImpDepositario.Fields("TipoRepasse_und").Value) > 2 OrElse Double.Parse(rsImpDepositario.Fields("TipoRepasse_und").Value) < 0 Then
                        If strMsgErro(8) = "" Then
                            strMsgErro(8) = "O valor informado para tipo de repasse para as seguintes personalizações é inválido, só são aceitos os valores 0(o cliente irá buscar o dinheiro),1(será realizado o depósito em cheque) ou 2(será realizado repasse bancário.):" & vbCrLf
                        End If
                        strMsgErro(8) = strMsgErro(8) & "Empresa: " & CStr(Empresa) & " Produto: " & CStr(Produto) & " Personalização: " & rsImpDepositario.Fields("NumPer_und").Value & vbCrLf
                    End If

                    ' The flag must be present and compare equal to True or False.
                    If IsDBNull(rsImpDepositario.Fields("PagarImpostoRetidoAdmAluguel_und").Value) Then
                        If strMsgErro(9) = "" Then
                            strMsgErro(9) = "O valor informado para realiza pagamento dos impostos retido na administração para as seguintes personalizações é inválido, só são aceitos os valores 0(não) ou 1(sim):" & vbCrLf
                        End If
                        strMsgErro(9) = strMsgErro(9) & "Empresa: " & CStr(Empresa) & " Produto: " & CStr(Produto) & " Personalização: " & rsImpDepositario.Fields("NumPer_und").Value & vbCrLf

                    ElseIf (rsImpDepositario.Fields("PagarImpostoRetidoAdmAluguel_und").Value) <> True And (rsImpDepositario.Fields("PagarImpostoRetidoAdmAluguel_und").Value) <> False Then

                        If strMsgErro(9) = "" Then
                            strMsgErro(9) = "O valor informado para realiza pagamento dos impostos retido na administração para as seguintes personalizações é inválido, só são aceitos os valores 0(não) ou 1(sim):" & vbCrLf
                        End If
                        strMsgErro(9) = strMsgErro(9) & "Empresa: " & CStr(Empresa) & " Produto: " & CStr(Produto) & " Personalização: " & rsImpDepositario.Fields("NumPer_und").Value & vbCrLf
                    End If

                    rsImpDepositario.MoveNext()
                Loop


                ' The percentage sum runs only when no row failed the percentage check.
                ' objDataTable is filled only inside this block, so when slot 7 holds errors the
                ' table stays empty and the three grouping checks below find no groups.
                If strMsgErro(7) = "" Then

                    ' Copies the recordset rows into a DataTable so they can be grouped with LINQ.
                    Global.Talledex.UAU.DAL.UAUADODBUtil.PreencherComRecordset(objDataTable, rsImpDepositario)


                    ' Groups by personalization number and CodPesUnp_Und; the key field named
                    ' Depositario holds that owner code. Each group's PorcDeposito_Und values are
                    ' summed as Decimal.
                    Dim query = From row As DataRow In objDataTable
                                Group row By grupoPerson = New With {Key .NumPerson = row.Field(Of Integer)("NumPer_und"), Key .Depositario = row.Field(Of Integer)("CodPesUnp_Und")} Into Group
                                Select New With
                                {
                                    .Personalizacao = grupoPerson,
                                    .SomaPorcentagem = Group.Sum(Function(x) x.Field(Of Decimal)("PorcDeposito_Und"))
                                }

                    ' The items are anonymous types accessed through Object, so their members are
                    ' resolved by late binding.
                    For Each objPerson As Object In query
                        ' The sum must equal exactly 100. For example, 60 + 40 passes, while 50 +
                        ' 40 = 90 adds one line for that personalization.
                        If Double.Parse(objPerson.SomaPorcentagem.ToString) <> 100 Then
                            If strMsgErro(10) = "" Then
                                strMsgErro(10) = "O percentual total dos depositários, das seguintes unidades, deve ser igual à 100:" & vbCrLf
                            End If
                            strMsgErro(10) = strMsgErro(10) & "Empresa: " & CStr(Empresa) & " Produto: " & CStr(Produto) & " Personalização: " & objPerson.Personalizacao.NumPerson & vbCrLf
                        End If
                    Next
                End If

                ' Groups by number, owner and depositário, and counts the rows whose depositário
                ' is non-zero. Two rows with number 5, owner 10 and depositário 20 give a count of
                ' 2 and are reported as duplicates, while repeated zero depositários count 0 and
                ' are never flagged.
                Dim querySum = From row In objDataTable
                               Group row By grupoPerson = New With {Key .NumPerson = row.Field(Of Integer)("NumPer_und"), Key .CodPes = row.Field(Of Integer)("CodPesUnp_Und"), Key .CodPesDep = row.Field(Of Integer)("CodPes_und")} Into Group
                               Select New With
                               {
                                .Personalizacao = grupoPerson,
                                .QuantidadeDep = Group.Count(Function(x) x.Field(Of Integer)("CodPes_und") <> 0)
                                }


                For Each obsoma As Object In querySum
                    If Double.Parse(obsoma.QuantidadeDep.ToString) > 1 Then
                        If strMsgErro(11) = "" Then
                            strMsgErro(11) = "Existem depositário duplicados nas seguintes personalizações: " & vbCrLf
                        End If
                        strMsgErro(11) = strMsgErro(11) & "Empresa: " & CStr(Empresa) & " Produto: " & CStr(Produto) & " Personalização: " & obsoma.Personalizacao.NumPerson & vbCrLf
                    End If
                Next

                ' Produces one entry per distinct pair of personalization number and owner, to
                ' check the tax-payer flag for each pair.
                Dim listagrupos = From row As DataRow In objDataTable
                                  Group row By grupoPerson = New With {Key .NumPerson = row.Field(Of Integer)("NumPer_und"), Key .CodPes = row.Field(Of Integer)("CodPesUnp_Und")} Into Group
                                  Select New With {.Personalizacao = grupoPerson}


                For Each grupo As Object In listagrupos
                    ' Narrows the recordset to the group's rows. Both values are integers from the
                    ' DataTable, so the filter string needs no quoting.
                    rsImpDepositario.Filter = "NumPer_und = " & grupo.Personalizacao.NumPerson & " And CodPesUnp_Und = " & grupo.Personalizacao.CodPes
                    rsImpDepositario.Requery()
                    ' The counter is reset for each group, so the counts of different pairs never
                    ' mix.
                    lngIndice2 = 0
                    If rsImpDepositario.RecordCount > 0 Then


                        Do While rsImpDepositario.EOF = False

                            ' Null flags are skipped, and only rows whose flag is True are
                            ' counted.
                            If Not (IsDBNull(rsImpDepositario.Fields("PagarImpostoRetidoAdmAluguel_und").Value)) Then
                                If rsImpDepositario.Fields("PagarImpostoRetidoAdmAluguel_und").Value = True Then
                                    lngIndice2 = lngIndice2 + 1
                                End If
                            End If

                            rsImpDepositario.MoveNext()
                        Loop

                        ' Exactly one depositário per group must be flagged. True and False give 1
                        ' and pass, True and True give 2 and are flagged, and False and False give
                        ' 0 and are flagged.
                        If Double.Parse(lngIndice2) <> 1 Then
                            If strMsgErro(12) = "" Then
                                strMsgErro(12) = " É necessário definir um depositário como responsável pelo pagamento do imposto retido na apuração para as seguintes personalizações:" & vbCrLf
                            End If
                            strMsgErro(12) = strMsgErro(12) & "Empresa: " & CStr(Empresa) & " Produto: " & CStr(Produto) & " Personalização: " & grupo.Personalizacao.NumPerson & vbCrLf
                        End If

                    End If


                    ' Clears the filter so the next group starts from all rows and the caller gets
                    ' the recordset back unfiltered.
                    rsImpDepositario.Filter = ""
                    rsImpDepositario.Requery()
                Next


            End If

            strMsgErro1 = ""

            ' UBound is 12, so every category is visited in order, and the extra vbCrLf separates
            ' the category blocks.
            For lngIndice = 0 To UBound(strMsgErro)
                If strMsgErro(lngIndice) <> "" Then
                    strMsgErro1 = strMsgErro1 & strMsgErro(lngIndice) & vbCrLf
                End If
            Next

            ' Only overrides the result when some category was filled; otherwise Sucesso stays
            ' True from the start.
            If strMsgErro1 <> "" Then
                ResultadoExecucao.Sucesso = False
                ResultadoExecucao.Mensagem = strMsgErro1
            End If

            Return ResultadoExecucao

        Catch ex As Exception
            ' A bare Throw rethrows the exception with its original stack trace, so errors reach
            ' the caller unchanged.
            Throw
        End Try

    End Function
End Class
