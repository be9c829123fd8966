' Validates the data of a sales proposal before it is saved, one child table at a time: the
' clients, the CAP codes, the fee installments and the insurance rows. Each function returns an
' empty string on success or the first problem found as a user-facing message, and it stops at
' that point. Client validation checks each row against its prospect record and can assign the
' prospect's responsible seller. The other three only confirm that each CAP code they reference
' exists, and the insurance check also allows at most one row of each insurance type.
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Repositorio
Imports System.Xml.Serialization
Imports System.ServiceModel
Imports Talledex.Utils
Imports Talledex.UAU.Seguranca
Imports System.Web.Services

Partial Public Class GerPropostaVenda
    Implements IDisposable

    ''' <summary>
    ''' Walks every client row in order and returns at the first rule broken. After the loop it
    ''' checks the totals: NumProspect must appear among the rows, titular percentages must sum to
    ''' 100 and exactly one titular must emit the boleto. propVendedor is compared with the
    ''' prospect's responsible person, while codVendedor is the value written when the prospect has
    ''' none.
    ''' </summary>
    Public Function ValidarDadosCliente(ByVal propostaCliente As PropostaClientes, ByVal propVendedor As Integer, ByVal login As String,
                                     ByVal NumProspect As Integer,
                                     ByVal codVendedor As Integer) As String
        ' Holds the result; it stays empty only when every check passes.
        Dim mensagem As String = String.Empty
        ' Running sum of the contract percentages of titular rows only; non-titular rows must
        ' carry zero.
        Dim totalProRataParcela As Double
        ' Counts titular rows flagged to emit the boleto. Non-titulars that emit are rejected
        ' earlier, so only titulars reach this count.
        Dim totalEnviarBoleto As Integer
        Dim clienteinformado As Boolean
        Dim prospect As New GerProspect
        Dim cliprospect As New Prospect
        Dim CodPesVendedor As Integer
        Dim perm As New GerPermissoes
        Dim resValidacoes As New ResultadoExecucao
        Dim comando As String = String.Empty
        Dim mensagemValidacao As String = String.Empty
        Dim Anexos As New GerAnexo

        Try
            propostaCliente.DefaultView.MoveFirst()
            Do While Not propostaCliente.DefaultView.EOF
                ' Records that the prospect passed as NumProspect was found among the rows; this
                ' is checked once after the loop.
                If NumProspect = propostaCliente.DefaultView.Fields("NumPptCliente_pcli").Value Then
                    If Not clienteinformado Then
                        clienteinformado = True
                    End If
                End If
                ' Each row's prospect is looked up by its number. An empty result sends control to
                ' the "not registered" branch below.
                cliprospect = prospect.ConsultarProspectPorChave(CInt(propostaCliente.DefaultView.Fields("NumPptCliente_pcli").Value))
                If Not cliprospect.DefaultView.EOF Then
                    ' Type 0 is the titular. Any other value takes the non-titular/guarantor
                    ' branch.
                    If propostaCliente.DefaultView.Fields("Tipo_Pcli").Value = 0 Then 'TITULAR 
                        ' A null responsible person is treated as 0, meaning the prospect has no
                        ' seller yet.
                        If Not IsDBNull(cliprospect.DefaultView.Fields("CodPesRespons_ppt").Value) Then
                            CodPesVendedor = CInt(cliprospect.DefaultView.Fields("CodPesRespons_ppt").Value)
                        Else
                            CodPesVendedor = 0
                        End If
                        ' A prospect that already belongs to another seller is rejected. One with
                        ' no seller (0) is accepted only if the login holds the approval
                        ' permission checked below.
                        If (CodPesVendedor <> propVendedor And CodPesVendedor <> 0) Then
                            mensagem = "O cliente: " & propostaCliente.DefaultView.Fields("NumPptCliente_pcli").Value & " - " & cliprospect.DefaultView.Fields("Nome_ppt").Value & " não é de responsabilidade do vendedor selecionado."
                            ValidarDadosCliente = mensagem
                            Exit Function
                        Else
                            If CodPesVendedor = 0 Then
                                If Not perm.PossuiPermissao(login, "CRPROSPECT", EnumPermissaoUAU.Autorizacao_Aprovacao) Then
                                    mensagem = "O usuário " & login & " não possui permissão para trocar de responsável. " & _
                                        " Solicite ao administrador permissão de Autorizacao_Aprovacao para o programa CRPROSPECT."
                                    ValidarDadosCliente = mensagem
                                    Exit Function
                                End If
                            End If
                        End If

                        ' The titular percentage must lie in (0, 100]. Example: 0 or 120 is
                        ' rejected, while 60 is added to the running total.
                        If CDbl(propostaCliente.DefaultView.Fields("PorcTitular_Pcli").Value) <= 0 Then
                            mensagem = "% no contrato para o cliente: " & vbCrLf & vbCrLf &
                                        propostaCliente.DefaultView.Fields("NumPptCliente_pcli").Value & " - " & cliprospect.DefaultView.Fields("Nome_ppt").Value & vbCrLf & vbCrLf &
                                        "Não foi definida!"
                            ValidarDadosCliente = mensagem
                            Exit Function
                        Else
                            If CDbl(propostaCliente.DefaultView.Fields("PorcTitular_Pcli").Value) > 100 Then
                                mensagem = "% no contrato para o cliente: " & vbCrLf & vbCrLf &
                                           propostaCliente.DefaultView.Fields("NumPptCliente_pcli").Value & " - " & cliprospect.DefaultView.Fields("Nome_ppt").Value & vbCrLf & vbCrLf &
                                           " Não pode ter mais do que 100% da proposta de venda!"

                                ValidarDadosCliente = mensagem
                                Exit Function
                            Else
                                totalProRataParcela = totalProRataParcela + CDbl(propostaCliente.DefaultView.Fields("PorcTitular_Pcli").Value)
                            End If
                        End If
                        If propostaCliente.DefaultView.Fields("EmiteBoleto_pcli").Value Then
                            totalEnviarBoleto += 1
                        End If


                        ' Runs the prospect's custom validations by prospect number. On failure,
                        ' their message lists the fields still missing and is appended to the
                        ' error.
                        resValidacoes = prospect.GerenciarValidacoesCustomizadas(CInt(propostaCliente.DefaultView.Fields("NumPptCliente_pcli").Value), Nothing, Nothing)
                        If Not resValidacoes.Sucesso Then
                            mensagem = "Para realizar uma proposta de venda para o prospect [" & propostaCliente.DefaultView.Fields("NumPptCliente_pcli").Value &
                                " - " & cliprospect.DefaultView.Fields("Nome_ppt").Value & "], é necessário preencher os seguintes campos:" & vbCrLf & vbCrLf &
                                resValidacoes.Mensagem
                            ValidarDadosCliente = mensagem
                            Exit Function
                        End If

                        ' Unassigned prospects get codVendedor as responsible. The IS NULL
                        ' condition means a prospect already given a seller is left alone. The
                        ' write runs inside the loop, so it takes effect before the totals after
                        ' the loop are checked.
                        If CodPesVendedor = 0 Then
                            comando = comando & "UPDATE Prospect "
                            comando = comando & "SET CodPesRespons_Ppt = " & codVendedor & " "
                            comando = comando & "WHERE Num_Ppt = " & CInt(propostaCliente.DefaultView.Fields("NumPptCliente_pcli").Value) & " "
                            comando = comando & "AND CodPesRespons_Ppt IS NULL "
                            cliprospect.ExecuteSql(comando, Nothing, UAUADODB.CommandTypeEnum.adCmdText, 0)
                        End If

                        ' Runs the attachment restriction check only when the prospect has a
                        ' person code. Its message is stored without leaving the loop, so it is
                        ' returned at the end unless a later check overwrites it.
                        If Not cliprospect.CodPes_ppt.Equals("") Then
                            If Not Anexos.ValidarRestOcorrenciaVinculo(GerAnexo.EnumOcorrenciaRestricao.BloqueiaVendaPessoa, "PESSOAS " & cliprospect.CodPes_ppt, 0, mensagemValidacao) Then
                                mensagem = mensagemValidacao
                            End If
                        End If

                    Else 'NAO TITULAR ou AVALISTA
                        Dim comp As String
                        ' Type 1 is labelled non-titular; every other non-zero type is labelled
                        ' guarantor in the message.
                        If propostaCliente.DefaultView.Fields("Tipo_Pcli").Value = 1 Then
                            comp = " 1 - Não titular"
                        Else
                            comp = "2 - Avalista"
                        End If

                        ' Non-titulars and guarantors may hold no contract percentage and may not
                        ' emit the boleto.
                        If CDbl(propostaCliente.DefaultView.Fields("PorcTitular_Pcli").Value) > 0 Then
                            mensagem = "O cliente " & propostaCliente.DefaultView.Fields("NumPptCliente_pcli").Value & " - " & cliprospect.DefaultView.Fields("Nome_ppt").Value & " é do tipo " & comp & " não pode possuir % no contrato."
                            ValidarDadosCliente = mensagem
                            Exit Function
                        Else
                            If propostaCliente.DefaultView.Fields("EmiteBoleto_pcli").Value Then
                                mensagem = "O cliente " & propostaCliente.DefaultView.Fields("NumPptCliente_pcli").Value & " - " & cliprospect.DefaultView.Fields("Nome_ppt").Value & " é do tipo  " & comp & " não pode emitir boleto."
                                ValidarDadosCliente = mensagem
                                Exit Function
                            End If
                        End If
                    End If
                Else
                    mensagem = "O código do cliente [" & propostaCliente.DefaultView.Fields("NumPptCliente_pcli").Value & "] não está cadastrado"
                    ValidarDadosCliente = mensagem
                    Exit Function
                End If
                propostaCliente.MoveNext()
            Loop

            ' Fails when no row matched NumProspect, even if every row was valid on its own.
            If Not clienteinformado Then
                mensagem = "O código do cliente [" & NumProspect & "] não foi informado no objeto propostaCliente."
                ValidarDadosCliente = mensagem
                Exit Function
            End If

            ' The sum must be exactly 100. Example: titulars with 60 and 30 give 90, so the
            ' message reports about "90,00%", formatted by the "Standard" format with two
            ' decimals.
            If totalProRataParcela <> 100 Then
                mensagem = "% no contrato distribuído: " & Format(totalProRataParcela, "Standard") & "%. % no contrato distribuído deve ser 100,00%."
                ValidarDadosCliente = mensagem
                Exit Function
            End If

            ' Zero or two or more boleto-emitting titulars both fail here.
            If totalEnviarBoleto <> 1 Then
                mensagem = "Deverá ser definido um cliente para ser enviado o boleto de cobrança."
                ValidarDadosCliente = mensagem
                Exit Function
            End If

            ValidarDadosCliente = mensagem
        Catch ex As Exception
            ' Rethrowing without an argument keeps the original exception and stack trace for the
            ' caller.
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns empty for a Nothing table. Otherwise every CAP code in the rows must match a
    ''' registered CAP.
    ''' </summary>
    Public Function ValidarDadosPropostaCap(ByVal propCap As PropostaCAP) As String

        Dim mensagem As String = String.Empty
        Dim cap As New CAP

        Try
            If Not IsNothing(propCap) Then
                propCap.DefaultView.MoveFirst()
                Do While Not propCap.DefaultView.EOF
                    ' The same CAP object is reused: each row resets the key filter, and Load
                    ' re-queries, so EOF reflects only the current code.
                    cap.Where.Codigo_cger.Value = propCap.DefaultView.Fields("CAP_pcap").Value
                    cap.Query.Load("AND")
                    If cap.DefaultView.EOF Then
                        mensagem = "O código do cap [" & propCap.DefaultView.Fields("CAP_pcap").Value & "] não está cadastrado."
                        ValidarDadosPropostaCap = mensagem
                        Exit Function
                    End If
                    propCap.MoveNext()
                Loop
            End If

            ValidarDadosPropostaCap = mensagem
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Checks that each fee installment's transfer CAP is registered, the same way the proposal CAP
    ''' check does.
    ''' </summary>
    Public Function ValidarDadosParcelaCusta(ByVal propCustaParc As PropostaCustasRetencaoParcela) As String

        Dim mensagem As String = String.Empty
        Dim cap As New CAP

        Try
            If Not IsNothing(propCustaParc) Then
                propCustaParc.DefaultView.MoveFirst()
                Do While Not propCustaParc.DefaultView.EOF
                    cap.Where.Codigo_cger.Value = propCustaParc.DefaultView.Fields("CapRepasse_pcrp").Value
                    cap.Query.Load("AND")
                    If cap.DefaultView.EOF Then
                        mensagem = "O código do cap [" & propCustaParc.DefaultView.Fields("CapRepasse_pcrp").Value & "] não está cadastrado."
                        ValidarDadosParcelaCusta = mensagem
                        Exit Function
                    End If
                    propCustaParc.MoveNext()
                Loop
            End If

            ValidarDadosParcelaCusta = mensagem
        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Unlike the other CAP checks, rows with a null CAP are skipped here instead of looked up.
    ''' </summary>
    Public Function ValidarDadosSegruroProposta(ByVal propSeguro As PropostaVendaSeguro) As String
        Dim mensagem As String = String.Empty
        Dim cap As New CAP
        Try
            If Not IsNothing(propSeguro) Then
                propSeguro.DefaultView.MoveFirst()
                Do While Not propSeguro.DefaultView.EOF
                    If Not IsDBNull(propSeguro.DefaultView.Fields("Cap_pvseg").Value) Then
                        cap.Where.Codigo_cger.Value = propSeguro.DefaultView.Fields("Cap_pvseg").Value
                        cap.Query.Load("AND")
                        If cap.DefaultView.EOF Then
                            mensagem = "O código do cap [" & propSeguro.DefaultView.Fields("Cap_pvseg").Value & "] não está cadastrado."
                            ValidarDadosSegruroProposta = mensagem
                            Exit Function
                        End If
                    End If
                    propSeguro.MoveNext()
                Loop

                ' Repositions before filtering. Filtering to type 0 and finding more than one
                ' record means that insurance type appears twice.
                propSeguro.DefaultView.MoveFirst()
                propSeguro.DefaultView.Filter = "Tipo_pvseg = 0 "
                If Not propSeguro.DefaultView.EOF Then
                    If propSeguro.DefaultView.RecordCount > 1 Then
                        mensagem = "O código do tipo de seguro [" & propSeguro.DefaultView.Fields("Tipo_pvseg").Value & "] já foi informado."
                        ValidarDadosSegruroProposta = mensagem
                        Exit Function
                    End If
                End If

                ' Repeats the duplicate check for type 1 insurance rows.
                propSeguro.DefaultView.MoveFirst()
                propSeguro.DefaultView.Filter = "Tipo_pvseg = 1 "
                If Not propSeguro.DefaultView.EOF Then
                    If propSeguro.DefaultView.RecordCount > 1 Then
                        mensagem = "O código do tipo de seguro [" & propSeguro.DefaultView.Fields("Tipo_pvseg").Value & "] já foi informado."
                        ValidarDadosSegruroProposta = mensagem
                        Exit Function
                    End If
                End If
                ' Clears the filter so the caller sees all insurance rows again.
                propSeguro.DefaultView.Filter = ""
            End If

            ValidarDadosSegruroProposta = mensagem
        Catch ex As Exception
            Throw
        End Try
    End Function

End Class
