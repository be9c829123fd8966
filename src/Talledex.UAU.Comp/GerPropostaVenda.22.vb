' Validates the commission data of a sales proposal and returns a Portuguese error message, or an
' empty string when nothing fails. ValidaDadorPropostaComissao first totals the commission from
' the proposal items, then walks the commission members checking role against the hierarchy
' structure, the person's record, the informed amounts, the captador share and the
' direct-commission rules, and finally checks the commission installments. Most checks end the
' validation at the first failure. The captador rule goes through ValidaComissaoCapt, which builds
' a filter from the items with MontaWhereProdutoEsc and asks VerificaCaptadorProdutoEsc whether
' those units share one captador. All these methods move the cursors of the record sets they
' receive.
Imports System.Runtime.InteropServices
Imports UAU.Negocios.Helper
Imports UAU.Services.Model
Imports UAU.Services.WebApi
Imports UAU.Services.WebApi.Integracao.Faturamento
Imports Talledex.UAU.ContratosVenda.Comp
Imports Talledex.UAU.Pagamentos.Comp
Imports Talledex.UAU.Recebimentos.Comp
Imports System.Text
Imports Newtonsoft.Json
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Utils
Imports Talledex.UAU.Repositorio
Imports UAU.Dominio.Services
Imports Talledex.UAU.GestaoArmazenamentos.Comp
Imports Talledex.UAU.Pessoas.Services
Imports UAU.Dominio.Helper

Partial Public Class GerPropostaVenda


    ''' <summary>
    ''' Returns the first error message found, or an empty string. The total-mismatch message is the
    ''' exception: it does not end the validation, and a later installment error replaces it.
    ''' </summary>
    Public Function ValidaDadorPropostaComissao(propInfo As PropostaVendaInfo, propItens As PropostaItens, propComissao As PropostaComissao, propComissaoParc As PropostaComissaoParcelamento) As String
        Dim mensagem As String = String.Empty
        Dim cargos As New Talledex.UAU.Comp.GerCargos

        Dim pessoas As New GerPessoas
        Dim prospect As New GerProspect
        Dim gerComissao As New Talledex.UAU.Comp.GerComissao
        ' Sum of the percentages of members flagged as captador, used after the member loop to
        ' decide whether the captador rule applies.
        Dim porcentagemCaptador As Double
        ' Commission expected from the items. Each member's amount and the members' sum are
        ' checked against this value.
        Dim valorTotalComissao As Double
        Try


            If Not IsNothing(propInfo) Then
                propItens.DefaultView.MoveFirst()
                While Not propItens.DefaultView.EOF
                    ' Each item adds percent × price × quantity / 100, rounded to cents before
                    ' summing. For example, 5 percent on 1 unit at 100000 adds 5000.00.
                    valorTotalComissao += Math.Round(((propItens.DefaultView.Fields("PorcentComissao_pit").Value * propItens.DefaultView.Fields("PrecoProd_pit").Value * propItens.DefaultView.Fields("Qtde_pit").Value) / 100), 2)
                    propItens.MoveNext()
                End While
            End If

            Dim valorComissao As Double = valorTotalComissao
            Dim totalValComissao As Double = 0
            If Not IsNothing(propComissao) Then
                Dim hqs As Talledex.UAU.Repositorio.HierarquiaEstrutura = New Talledex.UAU.Repositorio.HierarquiaEstrutura
                ' A positive hierarchy code is required before any member is validated. Otherwise
                ' the Else branch at the end of this block rejects the proposal.
                If Not IsNothing(propInfo) AndAlso Not propInfo.IsColumnNull(propInfo.ColumnNames().CodHrq_pven) AndAlso propInfo.CodHrq_pven > 0 Then
                    hqs.Where.CodHrq_hqe.Value = propInfo.CodHrq_pven
                    ' Loads every structure row of the proposal's hierarchy once, so each member's
                    ' role is searched in memory inside the loop.
                    hqs.Query.Load("AND")
                    propComissao.DefaultView.MoveFirst()
                    While Not propComissao.DefaultView.EOF
                        'Se o código do cargo não estiver nulo
                        If Not IsDBNull(propComissao.DefaultView.Fields("CodCad_pcs").Value) _
                        AndAlso Not propComissao.DefaultView.Fields("CodCad_pcs").Value = "" Then

                            'Buscar se o cargo existe no banco de dados
                            Dim rs = cargos.ConsultarCargoPorCodigo(propComissao.DefaultView.Fields("CodCad_pcs").Value)
                            'Se o cargo existir e estiver ORC - Código da hierarquia da proposta igual a VEN - Código da hierarquia selecionada na tela
                            If rs.DefaultView.RecordCount > 0 Then
                                'Se por acaso a hierarquia estiver em branco, deve-se fazer a busca novamente sem a verificação da hierarquia
                                If Not propInfo.IsColumnNull(propInfo.ColumnNames().CodHrq_pven) Then
                                    If propInfo.CodHrq_pven > 0 Then
                                        ' Clears any filter on the loaded structure rows so the
                                        ' search below runs over the whole hierarchy. Reaching EOF
                                        ' means no row has this member's role code.
                                        hqs.DefaultView.Filter = ""
                                        hqs.DefaultView.Find(" CodCargo_hqe = '" & propComissao.DefaultView.Fields("CodCad_pcs").Value & "'", 0, UAUADODB.SearchDirectionEnum.adSearchForward)
                                        If hqs.DefaultView.EOF Then
                                            mensagem = "O código Do cargo [" & propComissao.DefaultView.Fields("CodCad_pcs").Value & "] não faz parte da estrutura de hierarquia [" & propInfo.CodHrq_pven & "]."
                                            ValidaDadorPropostaComissao = mensagem
                                            Exit Try
                                        End If
                                    Else
                                        mensagem = "O código da hierarquia informado deve ser maior que zero."
                                        ValidaDadorPropostaComissao = mensagem
                                        Exit Try
                                    End If
                                End If
                            Else
                                mensagem = "O código Do cargo [" & propComissao.DefaultView.Fields("CodCad_pcs").Value & "] não está cadastrado."
                                ValidaDadorPropostaComissao = mensagem
                                Exit Try
                            End If
                            'Tipo lancamento = 0 - Integrantes da comissão e a verificação de hierarquia não for nula
                        ElseIf Not propInfo.IsColumnNull(propInfo.ColumnNames().CodHrq_pven) AndAlso propInfo.CodHrq_pven > 0 And propComissao.DefaultView.Fields("TipoLanc_pcs").Value = 0 Then
                            mensagem = "O código do cargo do integrante na comissão deve ser informado, pois foi informado que há uma hierarquia para essa proposta."
                            ValidaDadorPropostaComissao = mensagem
                            Exit Try
                        End If
                        'Verificação se a Prospect e/ou Pessoa existe.
                        'Se o código da Pessoa não existir então
                        If pessoas.ConsultarPessoasPorChave(propComissao.DefaultView.Fields("CodPes_pcs").Value).DefaultView.RecordCount < 1 Then
                            mensagem = "A pessoa de código [" & propComissao.DefaultView.Fields("CodPes_pcs").Value & "] não está cadastrada no sistema."
                            ValidaDadorPropostaComissao = mensagem
                            Exit Try
                        End If

                        If propComissao.TipoLanc_pcs = 0 Then
                            ' The expected amount is the items' commission times the member's
                            ' percentage. With 5000.00 and 40 percent it is 2000.00; an informed
                            ' 2000.04 passes the 0.05 tolerance, while 2000.06 is rejected.
                            Dim valorComissaoCalculado As Double = ArredN((((valorComissao * propComissao.DefaultView.Fields("PorcComissao_pcs").Value) / 100)), 2)
                            Dim valorComissaoPosicional As Double = ArredN(propComissao.DefaultView.Fields("ValComissao_pcs").Value, 2)
                            If Math.Abs(valorComissaoPosicional - valorComissaoCalculado) > 0.05 Then
                                mensagem = "O valor da comissão calculada (parâmetro valorComissao) e que deve ser informado é [" & valorComissaoCalculado & "]. O valor que está sendo informado é [" & valorComissaoPosicional & "]. Para mais informações, consulte a documentação da rota e verifique como é calculado o valor da comissão."
                                ValidaDadorPropostaComissao = mensagem
                                Exit Try
                            Else
                                ' Only accepted amounts of TipoLanc_pcs = 0 members are summed,
                                ' for the total check after the loop.
                                totalValComissao += valorComissaoPosicional
                            End If
                        End If

                        If propComissao.IndicaCaptador_pcs = 1 Then
                            ' The percentage is parsed from the field's text form.
                            porcentagemCaptador += Double.Parse(propComissao.PorcComissao_pcs)
                        End If

                        '10993 - UAU - Verificarmos a regra de valor do desconto da comissão direta e acréscimo
                        If propComissao.DefaultView.Fields("TipoPgto_pcs").Value = 0 Then
                            If propComissao.DefaultView.Fields("RegraLiberacao_pcs").Value = 1 Then
                                mensagem = "Para comissão direta o campo sobre recebimento de ser 0."
                                ValidaDadorPropostaComissao = mensagem
                                Exit Try
                            End If

                            If propComissao.DefaultView.Fields("GerarProcesso_pcs").Value = 1 Then
                                mensagem = "Para comissão direta o campo gerar processo de ser 0."
                                ValidaDadorPropostaComissao = mensagem
                                Exit Try
                            End If

                            ' The member's direct value must equal the ValComissaoDir_pit of at
                            ' least one item, and the values are compared exactly. When there are
                            ' no items, this check is skipped.
                            If propItens.DefaultView.RecordCount > 0 Then
                                Dim achouValor As Boolean

                                propItens.DefaultView.MoveFirst()
                                While Not propItens.DefaultView.EOF
                                    If propComissao.DefaultView.Fields("ValComissao_pcs").Value = propItens.DefaultView.Fields("ValComissaoDir_pit").Value Then
                                        achouValor = True
                                    End If
                                    propItens.MoveNext()
                                End While

                                If Not achouValor Then
                                    mensagem = "A comissão é direta, deve informar o valor da comissão direta no objeto proposta itens."
                                    ValidaDadorPropostaComissao = mensagem
                                    Exit Try
                                End If
                            End If
                        End If

                        ' Increase and discount are checked only for direct commission members.
                        ' Both must be numeric and non-negative, and the commission plus the
                        ' increase must cover the discount; for example, 100 + 0 against a
                        ' discount of 150 is rejected.
                        If propComissao.DefaultView.Fields("TipoPgto_pcs").Value = 0 And propComissao.DefaultView.Fields("TipoLanc_pcs").Value = 0 Then
                            If Not IsNumeric(propComissao.DefaultView.Fields("ValAcrescimo_pcs").Value) Then
                                mensagem = "O Valor do Acréscimo deverá ser um valor numérico."
                                ValidaDadorPropostaComissao = mensagem
                                Exit Try
                            End If

                            If Not IsNumeric(propComissao.DefaultView.Fields("ValDesconto_pcs").Value) Then
                                mensagem = "O Valor do Desconto deverá ser um valor numérico."
                                ValidaDadorPropostaComissao = mensagem
                                Exit Try
                            End If

                            If propComissao.DefaultView.Fields("ValAcrescimo_pcs").Value < 0 Then
                                mensagem = "O Valor do Acréscimo não poderá ser um valor negativo."
                                ValidaDadorPropostaComissao = mensagem
                                Exit Try
                            End If

                            If propComissao.DefaultView.Fields("ValDesconto_pcs").Value < 0 Then
                                mensagem = "O Valor do Desconto não poderá ser um valor negativo."
                                ValidaDadorPropostaComissao = mensagem
                                Exit Try
                            End If

                            If (propComissao.DefaultView.Fields("ValComissao_pcs").Value + propComissao.DefaultView.Fields("ValAcrescimo_pcs").Value) < propComissao.DefaultView.Fields("ValDesconto_pcs").Value Then
                                mensagem = "Valor da Comissão direta + Acréscimo não pode ser menor que o valor do desconto."
                                ValidaDadorPropostaComissao = mensagem
                                Exit Try
                            End If
                        Else
                            ' Every other combination of payment type and entry type must carry a
                            ' zero increase and a zero discount.
                            If propComissao.DefaultView.Fields("ValAcrescimo_pcs").Value <> 0 Then
                                mensagem = "Apenas comissão direta pode receber acréscimo."
                                ValidaDadorPropostaComissao = mensagem
                                Exit Try
                            End If

                            If propComissao.DefaultView.Fields("ValDesconto_pcs").Value <> 0 Then
                                mensagem = "Apenas comissão direta pode receber desconto."
                                ValidaDadorPropostaComissao = mensagem
                                Exit Try
                            End If
                        End If

                        ' Advances to the next member. Every failing check above leaves the loop
                        ' through Exit Try before this line.
                        propComissao.MoveNext()
                    End While

                    ' Applies only when some member is a captador and the hierarchy's structure
                    ' has a captador level. The items cursor is rewound because the filter builder
                    ' reads from the current row onward.
                    If porcentagemCaptador > 0 AndAlso gerComissao.ExisteCaptadorEstrutura(propInfo.CodHrq_pven) Then
                        propItens.DefaultView.MoveFirst()
                        If Not ValidaComissaoCapt(propInfo.Empresa_pven, propInfo.NumComissao_pven, propItens) Then
                            mensagem = "Esta sendo realizado uma proposta de venda onde a estrutura de comissão tem o último nível definido como Captador e foi escolhido: Produto não personalizado, ou Personalizações sem o Captador cadastrado ou Captadores diferentes.Portanto, a porcentagem de comissão para o nível Captador deverá ser igual a zero."
                            ValidaDadorPropostaComissao = mensagem
                            Exit Try
                        End If
                    End If
                Else
                    ' Reached when the proposal has no positive hierarchy code while commission
                    ' members were sent.
                    mensagem = "O código da hierarquia e número da comissão informado deve ser maior que zero."
                    ValidaDadorPropostaComissao = mensagem
                    Exit Try

                End If
            End If

            ' Skipped when no commission member amount was summed. A difference of 0.01 or more
            ' sets the message, but validation continues.
            If totalValComissao <> 0 Then
                Dim diferenca As Double = Math.Abs(valorComissao - totalValComissao)
                If diferenca >= 0.01 Then
                    mensagem = "O valor total da comissão dos integrantes da comissão (R$ " & totalValComissao & "), está diferente do valor total da comissão calculada pelos itens da proposta (R$ " & valorComissao & ")."
                End If
            End If


            ' Checks installment references. A status code must exist with Status_ste = 0, and a
            ' parcel type must exist with AtInat_par = 0.
            If Not IsNothing(propComissaoParc) Then
                Dim statusEsc As New StatusEscritura()
                Dim tipos As New Repositorio.Parcelas
                While Not propComissaoParc.DefaultView.EOF
                    If Not IsDBNull(propComissaoParc.DefaultView.Fields("CodigoStatusEscritura_pcp").Value) Then
                        ' The code is converted with CLng before it is placed in the SQL text.
                        statusEsc.loadDefaultView(String.Format("SELECT * FROM StatusEscritura WHERE Codigo_ste = {0} AND Status_ste = 0", CLng(propComissaoParc.CodigoStatusEscritura_pcp)))
                        If statusEsc.RowCount = 0 Then
                            mensagem = String.Format("O status de escritura {0} vinculada a comissão {1} parcela {2} não existe ou está inativo.", propComissaoParc.CodigoStatusEscritura_pcp, propComissaoParc.NumPcs_pcp, propComissaoParc.NumParcel_pcp)
                            ValidaDadorPropostaComissao = mensagem
                            Exit Try
                        End If
                    End If

                    If Not IsDBNull(propComissaoParc.DefaultView.Fields("TipoPar_pcp").Value) Then
                        ' Single quotes in the parcel type are doubled so the value stays inside
                        ' the SQL string literal.
                        tipos.LoadFromSqlRepository(String.Format("SELECT * FROM Parcelas AS p WHERE p.Tipo_par = '{0}'  and p.AtInat_par = 0", CStr(propComissaoParc.TipoPar_pcp).Replace("'", "''")))
                        If tipos.RowCount = 0 Then
                            mensagem = String.Format("O tipo de parcela {0} vinculada a comissão {1} parcela {2} não existe ou está inativo.", propComissaoParc.TipoPar_pcp, propComissaoParc.NumPcs_pcp, propComissaoParc.NumParcel_pcp)
                            ValidaDadorPropostaComissao = mensagem
                            Exit Try
                        End If
                    End If

                    propComissaoParc.MoveNext()
                End While
            End If

            ' Returns either an empty string or the total-mismatch message set above.
            ValidaDadorPropostaComissao = mensagem

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns True when the chosen units share exactly one captador. When they do not, it returns
    ''' True only if the commission's captador percentage is zero or less.
    ''' </summary>
    Public Function ValidaComissaoCapt(empresa As Short, numComissao As Short, propItens As PropostaItens) As Boolean
        Dim gerComissao As New GerComissao
        Dim letra As String = String.Empty
        Dim intCodPes As Integer
        ValidaComissaoCapt = False

        Try
            If Not VerificaCaptadorProdutoEsc(empresa, MontaWhereProdutoEsc(propItens), intCodPes, letra) Then
                ' With no single captador on the units, the rule is met only when the captador
                ' level of this commission carries no percentage.
                If gerComissao.RetornaPorcentagemComissaoCaptador(numComissao) <= 0 Then
                    ValidaComissaoCapt = True
                End If
            Else
                ValidaComissaoCapt = True
            End If

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Returns True only when exactly one distinct non-null captador is found among the unit
    ''' details of this company that match strWHERE. In that case the captador's code and name are
    ''' written to the ByRef arguments; when zero or several are found, the arguments are left
    ''' untouched.
    ''' </summary>
    Public Function VerificaCaptadorProdutoEsc(lngEmpresa As Short, strWHERE As String, ByRef intCodPes As Integer, ByRef strNomePes As String) As Boolean
        Dim strSQL As New StringBuilder
        Dim rs As New UAUrecordset

        Try
            VerificaCaptadorProdutoEsc = False

            strSQL.Append("SELECT DISTINCT UnidadeDetalhe.CodPesCapta_udt, Pessoas.nome_pes")
            strSQL.Append(" FROM UnidadeDetalhe INNER JOIN Pessoas  ")
            strSQL.Append(" ON UnidadeDetalhe.CodPesCapta_udt = Pessoas.cod_pes")
            strSQL.Append(" WHERE Empresa_udt = " & CInt(lngEmpresa))
            ' strWHERE is inserted as given, so it must be a valid SQL condition over
            ' UnidadeDetalhe columns.
            strSQL.Append("   AND (" & strWHERE & ")")
            strSQL.Append("   AND CodPesCapta_udt IS NOT NULL")

            Using acomp As New AcompExecContrato
                rs = acomp.LoadSqlRecordset(strSQL.ToString)
            End Using

            ' Several rows mean the units have different captadors, which counts as no single
            ' captador.
            If rs.RecordCount = 1 Then
                intCodPes = rs.Fields("CodPesCapta_udt").Value
                strNomePes = rs.Fields("nome_pes").Value
                VerificaCaptadorProdutoEsc = True
            End If


        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Builds an OR of (product, number) conditions from the current item up to EOF, leaving the
    ''' cursor at EOF. Two items for product 10 with numbers 3 and 4 give "(Prod_udt = 10 AND
    ''' NumPer_udt = 3) OR (Prod_udt = 10 AND NumPer_udt = 4)".
    ''' </summary>
    Private Function MontaWhereProdutoEsc(propItens As PropostaItens) As String
        Dim strSQL As New StringBuilder
        Dim rs As New UAUrecordset

        Dim strWhere As String = ""

        Try
            While Not propItens.DefaultView.EOF
                strWhere = strWhere & "(Prod_udt = " & CLng(propItens.DefaultView.Fields("Prod_pit").Value) & " AND NumPer_udt = " & CLng(propItens.DefaultView.Fields("NumPer_pit").Value) & ")"

                propItens.MoveNext()
                ' " OR " is added only when another item follows, so the text never ends in a
                ' dangling operator.
                If Not propItens.DefaultView.EOF Then strWhere = strWhere & " OR "
            End While

            MontaWhereProdutoEsc = Trim(strWhere)

        Catch ex As Exception
            Throw
        End Try
    End Function

End Class
