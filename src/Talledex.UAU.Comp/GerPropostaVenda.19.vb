' Validates sales-proposal data before it is saved. Each validator returns one Portuguese message,
' or String.Empty when everything passes. ValidarDadosProposta runs a fixed sequence of checks:
' obra access, fiscal closing, validity period, commission model, registered people and lookup
' codes, contract dates, and confirmation/approval permissions. Most failures return at once, so
' usually only the first failing check is reported. The two private builders turn the proposal
' items into OR-joined SQL fragments for the commission-model query.
' ValidarDadosPramModeloProposta walks every row of a parcel model and checks parcel types,
' indices, due types, second-interest rules and amortization settings.
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Repositorio
Imports UAUADODB
Imports Talledex.UAU.Helpers
Imports Talledex.UAU.Helpers.Util

Partial Public Class GerPropostaVenda

    ''' <summary>
    ''' propItens and propostaParcelas are read only for the commission-model lookup, and only when
    ''' NumComissao_pven is set. In that case the items cursor is left at EOF when the function
    ''' returns.
    ''' </summary>
    Public Function ValidarDadosProposta(ByVal propInfo As PropostaVendaInfo, ByVal login As String, propItens As PropostaItens, propostaParcelas As PropostaParcela) As String
        Dim msg As String = String.Empty
        Dim ObraInicial As Date
        Dim compObr As New GerObras
        Dim obrUsr As New ObrUsr
        Dim compPessoa As New GerPessoas
        Dim compFechamFiscal As New GerFechamFiscal
        Dim infCodigoServicoFiscal As New CodigoServicoFiscal
        Dim infDivulgacao As New Divulgacao
        Dim infFinalidade As New Finalidade
        Dim infParametroCobranca As New ParametroCobranca
        Dim compProspect As New GerProspect
        Dim infTabRet As New TabRet
        Dim compUsuario As New GerUsuarios
        Dim compHierarquia As New Hierarquia
        Dim compPermissoes As New GerPermissoes
        Dim infEmpresa As New Empresas
        Try

            '****************************************
            '     TRATAMENTO CADASTRAIS     
            '****************************************

            If compObr.ConsultarUsuarioAcessoNaObraPorChave(login, propInfo.Empresa_pven, propInfo.Obra_pven).DefaultView.RecordCount > 0 Then
                Using compObra As New GerObras
                    ObraInicial = Date.Parse(CType(compObra.ConsultarObraPorChave(propInfo.Empresa_pven, propInfo.Obra_pven), Repositorio._Obras).Dtini_obr)
                End Using

                ' A proposal dated on the start day itself passes, because the comparison is
                ' strict. This message is only recorded, not returned, so later checks still run
                ' and any later failure replaces it. If none fails, this message is what the
                ' function returns.
                If propInfo.DataProposta_pven < ObraInicial Then
                    msg = "A data da proposta [" & propInfo.DataProposta_pven & "] não pode ser inferior a data do início da obra [" & ObraInicial & "]."
                End If
            Else
                msg = "O usuário [" & login & "] não possui permissão na empresa [" & propInfo.Empresa_pven & "] e obra [" & propInfo.Obra_pven & "] ou a mesma não existe!"
                ValidarDadosProposta = msg
                Exit Function
            End If

            ' The proposal date goes in as both date arguments together with the company. A False
            ' Sucesso rejects the proposal with the closed-cash message.
            Dim bOk As Boolean = compFechamFiscal.FechouCaixaContabil(propInfo.DataProposta_pven, 0, propInfo.Empresa_pven, propInfo.DataProposta_pven, 0, 0, "", True).Sucesso

            If Not bOk Then
                msg = "Já foi realizado o fechamento do caixa contábil do período de lançamento do pagamento. Dt. Lançamento: " & propInfo.DataProposta_pven
                Return (msg)
            End If

            ' The limit is inclusive: a period of 259439 minutes passes and 259440 is rejected.
            If propInfo.Periodo_pven > 259439 Then
                msg = "O período de validade da proposta não pode ultrapassar 259439 minutos "
                ValidarDadosProposta = msg
                Exit Function
            End If


            If Not propInfo.IsColumnNull(propInfo.ColumnNames.NumComissao_pven) Then
                'Valida se o Modelo (Tabela de comissão) é utilizado nessa proposta
                'Essa validação será realizada com a sp_NP_ConsultarModelosComissaoVendedor
                'Ela já filtra um vendedor com suas parcelas e obra/empresa
                'A validação aqui é relacionada somente se o modelo não pertence a nenhuma estrutura de comissão do vendedor
                Using compComissao As New GerComissao
                    ' Arguments are evaluated left to right, so the product filter is built before
                    ' the unit filter. Each builder rewinds propItens with MoveFirst, so the
                    ' second one does not start at EOF. The parcel count passed is
                    ' propostaParcelas.RowCount.
                    Dim dr As Recordset = compComissao.ConsultarModelosComissaoVendedor(propInfo.CodPesVendedor_pven, propInfo.Empresa_pven, propInfo.Obra_pven, propInfo.DataCad_pven, propostaParcelas.RowCount, PreencherFiltroProdutoComissao(propItens), PreencherFiltroUnidadeComissao(propItens))
                    ' BOF straight after the query means the recordset came back empty: no model
                    ' fits this seller, obra, date and items at all.
                    If dr.BOF Then
                        'Para qualquer produto e vendedor dessa proposta, não há modelo de comissão
                        msg = "Não existem modelos de comissão disponíveis para serem utilizados por esse vendedor nessa proposta."
                        ValidarDadosProposta = msg
                        Exit Function
                    End If

                    ' O filtro é utilizado devido ao fato de que o mesmo modelo pode estar para diferentes hierarquias (não existe essa validação, mas é previsivel que possa acontecer)
                    dr.Filter = " Num_com = " & propInfo.NumComissao_pven & " AND CodHrq_cob = " & propInfo.CodHrq_pven
                    ' After the Filter, EOF means no row has both the chosen Num_com and
                    ' CodHrq_cob. For example, model 5 listed only under hierarchy 2 fails when
                    ' the proposal uses hierarchy 3.
                    If dr.EOF = True Then
                        msg = String.Format("Este modelo de comissão {0} e código de hierarquia {1} informados não estão disponíves para utilizar nessa proposta de venda para esse vendedor ou talvez não existam.", propInfo.NumComissao_pven, propInfo.CodHrq_pven)
                        ValidarDadosProposta = msg
                        Exit Function
                    End If
                End Using
            End If

            ' Existence is judged by record count, so zero rows for the seller code rejects the
            ' proposal.
            If compPessoa.ConsultarPessoasPorChave(propInfo.CodPesVendedor_pven).DefaultView.RecordCount < 1 Then
                msg = "O código do vendedor [" & propInfo.CodPesVendedor_pven & "] não está cadastrado."
                ValidarDadosProposta = msg
                Exit Function
            End If

            'Verifica se o vendedor tem permissão de fazer propostas de venda para essa empresa/obra
            If Not VerificaPermissaoVendedorCadastroProposta(propInfo.Empresa_pven, propInfo.Obra_pven, propInfo.CodPesVendedor_pven, "WControleComiss") Then
                ' A False result from VerificaPermissaoVendedorCadastroProposta blocks the
                ' proposal, even after a commission model was accepted above. The message spans
                ' two lines joined by vbCrLf.
                msg = "O Vendedor não faz parte da Estrutura de Comissão para esta Empresa e Obra!" & vbCrLf & "Somente será possível realizar proposta de venda se o vendedor fizer parte da Estrutura."
                ValidarDadosProposta = msg
                Exit Function
            End If

            ' The client is looked up as a prospect by NumPptCliente_pven, and an empty result
            ' rejects the proposal.
            If compProspect.ConsultarProspectPorChave(propInfo.NumPptCliente_pven).DefaultView.RecordCount < 1 Then
                msg = "O código do cliente [" & propInfo.NumPptCliente_pven & "] não está cadastrado."
                ValidarDadosProposta = msg
                Exit Function
            End If

            ' Optional codes are checked only when their column is not null. Each check sets a
            ' Where value and loads with AND, and an empty result means the code is not
            ' registered.
            If Not propInfo.IsColumnNull(propInfo.ColumnNames.NumCsf_pven) Then
                infCodigoServicoFiscal.Where.Num_csf.Value = propInfo.NumCsf_pven
                infCodigoServicoFiscal.Query.Load("AND")

                ' Unlike its neighbours, this failure only records the message and does not leave.
                ' Later checks still run and a later failure replaces it; if none fails, this
                ' message is returned at the end.
                If infCodigoServicoFiscal.DefaultView.EOF Then
                    msg = "O código do serviço fiscal [" & propInfo.NumCsf_pven & "] não está cadastrado."
                End If
            End If

            If Not propInfo.IsColumnNull(propInfo.ColumnNames.CodDvg_pven) Then
                infDivulgacao.Where.Cod_dvg.Value = propInfo.CodDvg_pven
                infDivulgacao.Query.Load("AND")

                If infDivulgacao.DefaultView.EOF Then
                    msg = "O código do veículo de divulgação [" & propInfo.CodDvg_pven & "] não está cadastrado."
                    ValidarDadosProposta = msg
                    Exit Function
                End If
            End If

            If Not propInfo.IsColumnNull(propInfo.ColumnNames.NumFin_pven) Then
                infFinalidade.Where.Num_fin.Value = propInfo.NumFin_pven
                infFinalidade.Query.Load("AND")

                If infFinalidade.DefaultView.EOF Then
                    msg = "O código da finalidade [" & propInfo.NumFin_pven & "] não está cadastrado."
                    ValidarDadosProposta = msg
                    Exit Function
                End If
            End If

            If Not propInfo.IsColumnNull(propInfo.ColumnNames.NumPcb_pven) Then
                ' Billing parameters are keyed per company, so a Num_pcb registered only under
                ' another company does not satisfy this check.
                infParametroCobranca.Where.Empresa_pcb.Value = propInfo.Empresa_pven
                infParametroCobranca.Where.Num_pcb.Value = propInfo.NumPcb_pven
                infParametroCobranca.Query.Load("AND")

                If infParametroCobranca.DefaultView.EOF Then
                    msg = "O código do parametro cobrança [" & propInfo.NumPcb_pven & "] não está cadastrado."
                    ValidarDadosProposta = msg
                    Exit Function
                End If
            End If

            If Not propInfo.IsColumnNull(propInfo.ColumnNames.NumRet_pven) Then
                infTabRet.Where.Num_ret.Value = propInfo.NumRet_pven
                infTabRet.Query.Load("AND")

                ' BOF here plays the same empty-result role that EOF plays in the lookups above.
                If infTabRet.DefaultView.BOF Then
                    msg = "O número da tributação ret [" & propInfo.NumRet_pven & "] não está cadastrado."
                    ValidarDadosProposta = msg
                    Exit Function
                End If
            End If

            ' The registering user is mandatory, while the confirming user is checked only when it
            ' is set.
            If compUsuario.ConsultarUsuarioPorChave(propInfo.UsrCad_pven).DefaultView.RecordCount < 1 Then
                msg = "O usuário [" & propInfo.UsrCad_pven & "] não está cadastrado."
                ValidarDadosProposta = msg
                Exit Function
            End If

            If Not propInfo.IsColumnNull(propInfo.ColumnNames.UsrConf_pven) Then
                If compUsuario.ConsultarUsuarioPorChave(propInfo.UsrConf_pven).DefaultView.RecordCount < 1 Then
                    msg = "O usuário [" & propInfo.UsrConf_pven & "] não está cadastrado."
                    ValidarDadosProposta = msg
                    Exit Function
                End If
            End If

            ' Equal start and end values pass; only an end strictly before the start is rejected.
            If propInfo.DataFimContrato_pven < propInfo.DataIniContrato_pven Then
                msg = "A hora final [" & propInfo.DataFimContrato_pven & "] deve ser maior que a hora inicial [" & propInfo.DataIniContrato_pven & "]"
                ValidarDadosProposta = msg
                Exit Function
            End If

            ' The permission checks below apply only when NumProp_pven is above zero; a proposal
            ' numbered 0 skips them entirely.
            If propInfo.NumProp_pven > 0 Then
                'Alteração
                If propInfo.Status_pven = 2 Then
                    ' The permission is checked for the login passed in, not for UsrCad_pven.
                    If Not compPermissoes.PossuiPermissao(login, "CRPROPOSTAVENDA", EnumPermissaoUAU.Emissao) Then
                        msg = "O usuário " & login & " não possui permissão para confirmar a proposta."
                        ValidarDadosProposta = msg
                        Exit Function
                    End If
                End If

                If propInfo.StatusAprov_pven = 3 Then
                    ' Both permission checks can apply to the same proposal, and the confirmation
                    ' check runs first.
                    If Not compPermissoes.PossuiPermissao(login, "CRPROPOSTAVENDA", EnumPermissaoUAU.Autorizacao_Aprovacao) Then
                        msg = "O usuário " & login & " não possui permissão para aprovar a proposta."
                        ValidarDadosProposta = msg
                        Exit Function
                    End If
                End If
            End If


            ' Here msg is either empty or holds the message left by the obra-date or
            ' fiscal-service check.
            ValidarDadosProposta = msg
        Catch ex As Exception
            ' Throw without an argument rethrows the same exception with its original stack trace.
            Throw
        End Try
    End Function
    ''' <summary>
    ''' Cria um filtro SQL com as unidades do objeto itens de proposta, mas pela comissão.
    ''' Optei por não usar o método FiltrarListaParaComissao() porque sempre acrescenta o (MarkAllUnitsSale = 1 OR SaleContractCucPerUnig = 1) e EmpresaUnid_cup = ProdUnid_cup  . 
    ''' Comissão usa esse método também no Gerenciador de Modelos de Comissão, e eu não quero  alterar esse  porque é muito poluído
    ''' </summary>
    Private Function PreencherFiltroUnidadeComissao(ByVal propItens As PropostaItens) As String
        Try
            Dim strRet As String = String.Empty
            ' Rewinding first makes the result independent of where the previous builder left the
            ' cursor.
            propItens.DefaultView.MoveFirst()
            While propItens.DefaultView.EOF = False
                ' Each item adds one parenthesised company/product/period group followed by OR,
                ' with values concatenated as they are. Example: items (1,10,2) and (1,11,3) give
                ' '(EmpresaUnid_cup = 1 AND ProdUnid_cup = 10 AND NumPerUnid_cup = 2) OR
                ' (EmpresaUnid_cup = 1 AND ProdUnid_cup = 11 AND NumPerUnid_cup = 3) ' after
                ' trimming.
                strRet = strRet & "(EmpresaUnid_cup = " & propItens.Empresa_pit & " AND ProdUnid_cup = " & propItens.Prod_pit & " AND NumPerUnid_cup = " & propItens.NumPer_pit & ") OR "
                propItens.MoveNext()
            End While
            If strRet <> "" Then
                ' This cuts the last three characters, 'OR ', and keeps the space before them.
                ' With no items the string stays empty and the cut is skipped, since Len minus 3
                ' would be negative.
                strRet = Mid(strRet, 1, Len(strRet) - 3)

            End If

            PreencherFiltroUnidadeComissao = strRet
        Catch ex As Exception
            Throw
        End Try
    End Function
    Private Function PreencherFiltroProdutoComissao(ByVal propItens As PropostaItens) As String
        Try
            Dim strRet As String = String.Empty
            propItens.DefaultView.MoveFirst()
            While propItens.DefaultView.EOF = False
                ' Each item adds one group, so two items of product 10 give '(NumProd_cpr = 10) OR
                ' (NumProd_cpr = 10) ' after trimming; repeated products are not merged.
                strRet = strRet & "(NumProd_cpr = " & propItens.Prod_pit & ") OR "
                propItens.MoveNext()
            End While
            If strRet <> "" Then
                strRet = Mid(strRet, 1, Len(strRet) - 3)

            End If

            PreencherFiltroProdutoComissao = strRet
        Catch ex As Exception
            Throw
        End Try
    End Function
    ''' <summary>
    ''' Returns the first problem found in the parcel-model rows, or String.Empty. tipoContrato only
    ''' changes the outcome for Permuta contracts.
    ''' </summary>
    Public Function ValidarDadosPramModeloProposta(ByVal propModelo As PropostaModeloParc, ByVal tipoContrato As Integer) As String
        Dim msg As String = String.Empty
        Dim compModVenda As New GerModeloVenda
        Dim compIndices As New GerIndices
        Dim infTipoVenc As New TipoVenc
        Dim totalPorc As Double
        Dim tListarJuros As Boolean
        Dim compConfigUAU As New GerConfiguracoesUAU
        Dim infParcelas As New Parcelas
        Try
            ' A second interest rate is allowed only when the ConfGeral setting wusa2taxajuros
            ' reads SIM in any letter case, because ToUpper is applied before comparing.
            If compConfigUAU.ConsultarConfigGerais("ConfGeral", "wusa2taxajuros", "-1").ToUpper = "SIM" Then
                tListarJuros = True
            End If

            With propModelo
                .DefaultView.MoveFirst()
                While .DefaultView.EOF = False

                    ' infParcelas is replaced by each row's lookup of TipoPar_pmp, so the checks
                    ' below always read the current row's parcel type.
                    infParcelas = compModVenda.ConsultarParcelasPorChave(.DefaultView.Fields("TipoPar_pmp").Value)

                    If infParcelas.DefaultView.RecordCount < 1 Then
                        msg = "O tipo da parcela [" & .DefaultView.Fields("TipoPar_pmp").Value & "] não está cadastrada."
                        ValidarDadosPramModeloProposta = msg
                        Exit Function
                    End If

                    If tipoContrato = EnumTipoContrato.Permuta Then
                        ' Only the current record of the parcel-type lookup is inspected for a
                        ' null CategParc_par.
                        If IsDBNull(infParcelas.DefaultView.Fields("CategParc_par").Value) Then
                            msg = "O grupo de parcelas [" & .DefaultView.Fields("TipoPar_pmp").Value & "] não poderá ser usado porque não possui parcelas categorizadas."
                            ValidarDadosPramModeloProposta = msg
                            Exit Function
                        End If
                    End If

                    If compIndices.ConsultarIndicesPelaChave(.DefaultView.Fields("IdxReaj_pmp").Value).DefaultView.RecordCount < 1 Then
                        msg = "O código do indeces de reajuste [" & .DefaultView.Fields("IdxReaj_pmp").Value & "] não está cadastrado."
                        ValidarDadosPramModeloProposta = msg
                        Exit Function
                    End If

                    ' The same TipoVenc object is reused across rows. Its Where value is
                    ' reassigned before each Load, so every row is checked against its own
                    ' CodTv_pmp.
                    infTipoVenc.Where.Cod_tv.Value = .DefaultView.Fields("CodTv_pmp").Value
                    infTipoVenc.Query.Load("AND")

                    If infTipoVenc.DefaultView.EOF Then
                        msg = "O tipo de vencimento: " & .DefaultView.Fields("CodTv_pmp").Value & " não está cadastrado."
                        ValidarDadosPramModeloProposta = msg
                        Exit Function
                    End If

                    ' A null percentage skips the second-interest rules, and a positive percentage
                    ' with the setting off fails. Otherwise, including a zero percentage, the
                    ' second rate's start date is compared with DataJuros_pmp.
                    If Not IsDBNull(.DefaultView.Fields("PorcSegJuros_pmp").Value) Then
                        If Not tListarJuros And
                           .DefaultView.Fields("PorcSegJuros_pmp").Value > 0 Then
                            msg = "O sistema está configurado para não gerar vendas com 2ª taxa de juros."
                            ValidarDadosPramModeloProposta = msg
                            Exit Function
                        Else
                            If Not IsDBNull(.DefaultView.Fields("DataSegJuros_pmp").Value) Then
                                ' Both dates are formatted to month and year before comparing, so
                                ' the second rate must start in a later month. DataJuros 15/03 and
                                ' DataSegJuros 28/03 both become March and are rejected, while
                                ' 01/04 passes.
                                If CType(Format(.DefaultView.Fields("DataSegJuros_pmp").Value, "MM/yyyy"), Date) <= CType(Format(.DefaultView.Fields("DataJuros_pmp").Value, "MM/yyyy"), Date) Then
                                    msg = "A data início da 2ª taxa de juros deve ser maior que data início da 1ª taxa de juros, pelo menos um mês."
                                    ValidarDadosPramModeloProposta = msg
                                    Exit Function
                                End If
                            End If
                        End If
                    End If

                    ' For PRICE (Amort 1), BeginEnd 0 or 1 passes and anything above 1 fails. For
                    ' any other amortization only BeginEnd 0 fails, so Amort 2 with BeginEnd 2
                    ' passes.
                    If .DefaultView.Fields("Amort_pmp").Value = 1 Then
                        'PRICE
                        If .DefaultView.Fields("BeginEnd_pmp").Value > 1 Then

                            msg = "Para amortização do tipo price, o campo BEGIN END deve ser igual 0 ou 1."
                            ValidarDadosPramModeloProposta = msg
                            Exit Function
                        End If
                    ElseIf .DefaultView.Fields("BeginEnd_pmp").Value = 0 Then
                        msg = "Para o tipo de amortização informado Parâmetro : " & .DefaultView.Fields("NumParam_pmp").Value & " , o campo BEGIN END deve ser igual 1."
                        ValidarDadosPramModeloProposta = msg
                        Exit Function
                    End If

                    totalPorc = totalPorc + .DefaultView.Fields("PorcParc_pmp").Value
                    ' Any failing row returns before later rows are read, so reaching EOF means
                    ' every row passed.
                    .MoveNext()
                End While
            End With

            ' When this line is reached no row failed, so msg is still empty.
            ValidarDadosPramModeloProposta = msg
        Catch ex As Exception
            Throw
        End Try
    End Function

End Class
