' Helpers for the measurement (medição) API controller: a permission check, status lookup,
' disapproval validation, assembly of complete measurements from several queries, and building the
' measurement record to be saved. RetornarMedicaoCompleta reads the header rows, then fills each
' measurement's discounts, additions and discounts, items, linked advances and approvals in
' sequence. Those helpers change the MedicaoCompleta passed ByRef and may leave a list untouched
' when its query returns no rows. RetornarAdiantamentoVinculado reads Itens, so it must run after
' RetornarItensMedicao. GerarListaInfoMedicao either updates the stored measurement or builds a
' new record, and every helper rethrows errors to its caller.
Imports System.Web.Http
Imports Talledex.UAU.Comp
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Obras
Imports Talledex.UAU.Repositorio
Imports UAUApi.Models.Medicao

Namespace Medicao
    Partial Public Class MedicaoController
        Inherits System.Web.Http.ApiController

        ''' <summary>
        ''' Maps tipoPerm to an operation: 0 is inclusion, 1 is alteration, and any other value,
        ''' such as 2 or 255, is exclusion. It then asks GerPermissoes whether the authenticated
        ''' user holds that permission on routine "OBMEDCONT". It returns an empty string when the
        ''' user is allowed, and otherwise a message naming the user in upper case, so callers treat
        ''' a non-empty result as a refusal.
        ''' </summary>
        Private Function ValidarPemissao(codEmpresa As Integer, codObra As String, tipoPerm As Byte) As String
            Dim gerPermissoes As New GerPermissoes
            Dim desc As String
            Dim permissao As EnumPermissaoUAU
            Dim usuario = AutenticadorHandler.UsuarioAutenticado

            Try
                If tipoPerm = 0 Then      'inclusão
                    desc = "inclusão"
                    permissao = EnumPermissaoUAU.Inclusao
                ElseIf tipoPerm = 1 Then  'alteração
                    desc = "alteração"
                    permissao = EnumPermissaoUAU.Alteracao
                Else                      'exclusão
                    desc = "exclusão"
                    permissao = EnumPermissaoUAU.Exclusao
                End If

                ' The check is scoped to both the company and the obra, so the same user can be
                ' allowed on one obra and refused on another.
                If Not gerPermissoes.UsuarioPossuiPermissao(usuario, codEmpresa, codObra, "OBMEDCONT", permissao).TemPermissao Then
                    desc = $"Usuário {UCase(usuario)} sem permissão para {desc} da medição, verifique."
                Else
                    desc = ""
                End If

                Return desc

            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Delegates the lookup to GerMedicao and returns only the Mensagem text of the
        ''' ResultadoExecucao, dropping its Sucesso flag, so the caller must interpret the message
        ''' itself.
        ''' </summary>
        Private Function ConsultarStatusContratoMedicao(codEmpresa As Integer, codContrato As Integer, codMedicao As Integer) As String
            Dim medicao As New GerMedicao
            Dim resultadoExecucao As New ResultadoExecucao

            Try
                resultadoExecucao = medicao.ConsultarStatusContratoMedicao(codEmpresa, codContrato, codMedicao)
                Return resultadoExecucao.Mensagem
            Catch ex As Exception
                Throw ex
            End Try
        End Function

        ''' <summary>
        ''' Runs the GerMedicao disapproval rules first. Only when they pass and validarExcedenteMed
        ''' is True does it also run the excess-value check on MedicaoContrato, whose result then
        ''' replaces the first one. A failure in the first step is returned without running the
        ''' excess check.
        ''' </summary>
        Private Function ValidarDesaprovacaoMedicao(empresa As Integer, contrato As String, medicao As String, usuario As String, obra As String, departamento As String, cargo As String, podeAprovarForaSequencia As Boolean, validarExcedenteMed As Boolean) As ResultadoExecucao
            Dim _medicao As New GerMedicao
            Dim resultadoValidacao As New ResultadoExecucao
            ' Built with False and a grouped two-decimal number format; in this method it serves
            ' only the excess-value check.
            Dim contratoMedicao As New MedicaoContrato(False, "###,###,###,###,##0.00")

            Try
                resultadoValidacao.Sucesso = True
                ' The argument order differs from this method's own parameter list: obra is passed
                ' before usuario here.
                resultadoValidacao = _medicao.ValidarDesaprovacaoMedicao(empresa, contrato, medicao, obra, usuario, departamento, cargo, podeAprovarForaSequencia)

                If resultadoValidacao.Sucesso AndAlso validarExcedenteMed Then
                    resultadoValidacao = contratoMedicao.ValidarDesaprovarMedicaoExcedente(empresa, contrato, medicao)

                    If Not resultadoValidacao.Sucesso Then
                        Return resultadoValidacao
                    End If
                End If

                Return resultadoValidacao

            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Loads the measurement's discounts by company, contract and measurement number and maps
        ''' each row to a DescontoMedicao. When there are no rows, DescontosMedicao is left as it
        ''' was rather than set to an empty list. When there are rows, the list is recreated first,
        ''' so the result holds only this query's rows.
        ''' </summary>
        Private Sub RetornarDescontosMedicao(ByRef medicao As MedicaoCompleta)
            Try
                Dim descontosMedicao As List(Of DescMedicaoInfo)

                Dim req As New Talledex.UAU.Repositorio.DescMedicao()
                ' The query must run on req before GetToList, which materialises the rows loaded
                ' into that same object.
                req.ConsultarDescontosPorMedicao(medicao.Empresa, medicao.NumeroContrato, medicao.NumeroMedicao)
                descontosMedicao = req.GetToList(Of DescMedicaoInfo)

                If (descontosMedicao.Count = 0) Then
                    Exit Sub
                End If

                medicao.DescontosMedicao = New List(Of DescontoMedicao)

                For Each desconto In descontosMedicao
                    ' DescrTipo is derived from CalcDesc_DescM: 0 gives "Calc. Desc." and any
                    ' other value, for example 1, gives "Não Calc. Desc.".
                    medicao.DescontosMedicao.Add(New DescontoMedicao With {
                      .Codigo = desconto.NumDescMed_DescM,
                      .Tipo = desconto.CalcDesc_DescM,
                      .DescrTipo = If(desconto.CalcDesc_DescM = 0, "Calc. Desc.", "Não Calc. Desc."),
                      .Observacao = desconto.Obs_DescM,
                      .Valor = desconto.Valor_DescM
                  })
                Next
            Catch ex As Exception
                Throw
            End Try
        End Sub

        ''' <summary>
        ''' Gets the additions and discounts through MedicaoContrato. It passes the measurement's
        ''' Status, Acrescimos and DescontoVinculado, so these header fields must already be filled
        ''' from the header query. With no rows, AcrescimosDescontos is left unchanged. Tipo_Acd and
        ''' Modo_Acd are copied unchanged into both the code and the description properties.
        ''' </summary>
        Private Sub RetornarAcrescimosDescontosMedicao(ByRef medicao As MedicaoCompleta)
            Try
                Dim acresDescMedicao As List(Of AcresDescMedicaoInfo)
                acresDescMedicao = New MedicaoContrato().SelecionarAcresDescMedicoes(medicao.Empresa, medicao.NumeroContrato, medicao.NumeroMedicao, medicao.Status, medicao.Acrescimos, medicao.DescontoVinculado)

                If acresDescMedicao.Count = 0 Then
                    Exit Sub
                End If

                medicao.AcrescimosDescontos = New List(Of AcrescimoDesconto)

                For Each acres In acresDescMedicao
                    medicao.AcrescimosDescontos.Add(
                        New AcrescimoDesconto With {
                     .Tipo = acres.Tipo_Acd,
                     .DescrTipo = acres.Tipo_Acd,
                     .Modo = acres.Modo_Acd,
                     .DescrModo = acres.Modo_Acd,
                     .Valor = acres.Valor_Acd
                    })
                Next
            Catch ex As Exception
                Throw
            End Try
        End Sub

        ''' <summary>
        ''' Builds the item list for the measurement. When the contract has no items, Itens becomes
        ''' an empty list rather than Nothing, and RetornarAdiantamentoVinculado relies on this when
        ''' it calls Any on it. Otherwise it loads the advance discounts for the whole measurement
        ''' and attaches the matching ones to each item.
        ''' </summary>
        Private Sub RetornarItensMedicao(ByRef medicao As MedicaoCompleta)
            Dim adiantamentosItens As List(Of DescontoAdiantamento)

            Try
                Dim itensMedicao As List(Of Item)
                Dim requerItens As New MedicaoContrato()
                Dim objItens As New Talledex.UAU.Repositorio.ItensMedicao()
                Dim adiantSiMed As New AdContSiMed()
                objItens = requerItens.ConsultarItensMedicao(medicao.Empresa, medicao.NumeroContrato, medicao.NumeroMedicao)

                If objItens.RowCount = 0 Then
                    medicao.Itens = New List(Of Item)
                    Exit Sub
                End If

                ' Advance discounts are fetched once per measurement. They are matched to items in
                ' memory by comparing ItemContrato_AdSiMed with each item's SeqItem_ItContT,
                ' instead of running one query per item.
                adiantSiMed = requerItens.ConsultarAdiantamentosItensMedicao(medicao.Empresa, medicao.NumeroContrato, medicao.NumeroMedicao)

                ' Tipo takes CalcDesc_AdCont through CInt, while DescrTipo receives the same raw
                ' column value.
                adiantamentosItens = (From item In adiantSiMed.GetDataSet.Tables(0)
                                      Select New DescontoAdiantamento With {
                                            .Item = item.Item("ItemContrato_AdSiMed"),
                                            .Codigo = item.Item("NumAdiant_AdMed"),
                                            .NumeroProcesso = item.Item("NumProc_AdCont"),
                                            .Valor = item.Item("Valor_AdSiMed"),
                                            .Tipo = CInt(item.Item("CalcDesc_AdCont")),
                                            .DescrTipo = item.Item("CalcDesc_AdCont")
                                            }
                                     ).ToList

                ' Percentages are stored as fractions and scaled by 100, so 0.25 becomes 25.
                ' SaldoExecutar is the contracted quantity minus the accumulated measured
                ' quantity, for example 100 - 40 = 60. VlrDescontoAdSiMed is True only when the
                ' already-assigned CodigoPlanilha equals "@" and at least one advance discount has
                ' this item's sequence. DescontosAdiantamentos is always a list, possibly empty,
                ' because it comes from ToList.
                itensMedicao = (From item In objItens.GetDataSet.Tables(0)
                               Select New Item With {
                                             .Seq = item.Item("SeqItem_ItContT"),
                                             .UAUID = item.Item("UAUID_ItContT"),
                                             .Familia = item.Item("FamItem_ItContT").ToString(),
                                             .Codigo = item.Item("Cod_It"),
                                             .Descricao = item.Item("CodPrin").ToString(),
                                             .DescComplementar = item.Item("CodCompl").ToString(),
                                             .CodigoPlanilha = item.Item("Codplan").ToString(),
                                             .Unidade = item.Item("Unid_it"),
                                             .QtdContrato = item.Item("QtdInicial_ItContT"),
                                             .VlrUnitario = item.Item("VlrInicialUnit"),
                                             .VlrQtdTotal = item.Item("VlrQtdInicial"),
                                             .VlrContrato = item.Item("VlrInicial"),
                                             .PercentualAcumAnterior = item.Item("Perc_medsT") * 100,
                                             .QtdAcumAnterior = item.Item("Quantidade_MedST"),
                                             .SaldoExecutar = item.Item("QtdInicial_ItContT") - item.Item("Quantidade_MedST"),
                                             .PercentualExecutar = item.Item("Perc_medT") * 100,
                                             .QtdExecutar = item.Item("Quantidade_MedT"),
                                             .VlrExecutar = item.Item("Valor_MedT"),
                                             .PercentualNovoAcumulado = item.Item("Perc_medsT") * 100,
                                             .QtdNovoAcumulado = item.Item("Quantidade_MedST"),
                                             .VlrNovoAcumulado = item.Item("Valor_MedST"),
                                             .ExecAnterior = item.Item("Anterior"),
                                             .VlrDescontoAdSiMed = .CodigoPlanilha.Equals("@") AndAlso adiantamentosItens.Where(Function(x) x.Item = CInt(item.Item("SeqItem_ItContT"))).Count > 0,
                                             .DescontosAdiantamentos = adiantamentosItens.Where(Function(x) x.Item = CInt(item.Item("SeqItem_ItContT"))).ToList
                                             }
                               ).ToList

                medicao.Itens = itensMedicao
            Catch ex As Exception
                Throw
            End Try
        End Sub

        ''' <summary>
        ''' Sets Adiantamentos to an empty list first, so it is never Nothing after this call. If
        ''' any item already carries advance discounts, the contract-linked advances are not loaded
        ''' at all, so the two kinds are not reported together. Itens must already be filled by
        ''' RetornarItensMedicao.
        ''' </summary>
        Private Sub RetornarAdiantamentoVinculado(ByRef medicao As MedicaoCompleta)
            Dim requerMedicoes As MedicaoContrato
            Dim adiantamentos As List(Of Adiantamento)
            Dim adiantamentoVinculadoInfo As New VincAdiantMedicao()

            Try
                requerMedicoes = New MedicaoContrato()
                medicao.Adiantamentos = New List(Of Adiantamento)

                If medicao.Itens.Any(Function(x) x.DescontosAdiantamentos.Count <> 0) Then
                    Exit Sub
                End If

                ' Unlike the other detail lookups, this one also filters by the measurement's
                ' obra.
                adiantamentoVinculadoInfo = requerMedicoes.ConsultarAdiantamentoVinculado(medicao.Empresa, medicao.Obra, medicao.NumeroContrato, medicao.NumeroMedicao)

                If adiantamentoVinculadoInfo.RowCount = 0 Then
                    Exit Sub
                End If

                ' Each linked advance carries its supplier data; name, CPF/CNPJ and the nominal
                ' payee are converted with ToString.
                adiantamentos = (From item In adiantamentoVinculadoInfo.GetDataSet.Tables(0)
                                        Select New Adiantamento With {
                             .Codigo = item.Item("NumAdiant_AdMed"),
                             .NumeroProcesso = item.Item("NumProc_AdCont"),
                             .Valor = item.Item("Valor_AdMed"),
                             .Tipo = item.Item("CalcDesc_AdCont"),
                             .DescrTipo = item.Item("CalcDesc_AdCont"),
                             .CodigoFornecedor = item.Item("Cod_pes"),
                             .DescrFornecedor = item.Item("Nome_pes").ToString,
                             .CnpjFornecedor = item.Item("Cpf_pes").ToString,
                             .Nominal = item.Item("ChqNome_Proc").ToString
                        }
                ).ToList

                medicao.Adiantamentos = adiantamentos

            Catch ex As Exception
                Throw
            End Try
        End Sub

        ''' <summary>
        ''' Maps each recorded approval row with Confirmado fixed to True. Aprovacoes is assigned
        ''' even when the list is empty. QuemAprovou and DataAprovacao are overwritten only when
        ''' there are rows; otherwise the values read from the header query stay in place.
        ''' </summary>
        Private Sub RetornarAprovacoesMedicao(ByRef medicao As MedicaoCompleta)
            Try
                Dim aprovacoes As List(Of Aprovacao)

                Dim aprovacoesMedicao = New GerMedicao

                Dim obj = aprovacoesMedicao.ConsultaAprovacaoMedicao(medicao.Empresa, medicao.NumeroContrato, medicao.NumeroMedicao)

                aprovacoes = (From item In obj.GetDataSet.Tables(0)
                                Select New Aprovacao With {
                                 .Seq = item.Item("Sequencia"),
                                 .Confirmado = True,
                                 .Quem = item.Item("UsrAprov_apmed").ToString,
                                 .CodigoDepartamento = item.Item("CodDep_apmed").ToString,
                                 .DescrDepartamento = item.Item("Departamento").ToString,
                                 .CodigoCargo = item.Item("CodCargo_apmed").ToString,
                                 .DescrCargo = item.Item("Cargo").ToString,
                                 .Justificativa = item.Item("Justificativa").ToString,
                                 .Data = item.Item("DataAprov_apmed")
                            }).ToList

                medicao.Aprovacoes = aprovacoes

                ' Last depends on the row order the query returns; with sequences 1, 2 and 3, the
                ' approver and date of row 3 are used.
                If aprovacoes.Count <> 0 Then
                    medicao.QuemAprovou = aprovacoes.Last.Quem
                    medicao.DataAprovacao = aprovacoes.Last.Data
                End If
            Catch ex As Exception
                Throw
            End Try
        End Sub

        ''' <summary>
        ''' Queries measurements by company, contract, measurement, contractor and supplier CNPJ,
        ''' and date range, and maps each header row to a MedicaoCompleta. Nullable columns are
        ''' checked with IsDBNull and become Nothing. Each measurement is then enriched with its
        ''' detail lists before the whole list is returned.
        ''' </summary>
        Private Function RetornarMedicaoCompleta(request As ConsultarMedicaoCompletaRequest) As List(Of MedicaoCompleta)
            Dim listaMedicoes As New List(Of MedicaoCompleta)
            Dim getDadosMedicao As New GerMedicao()
            Dim requerMedicoes As New Medicoes()

            Try
                Dim resultadoMedicao = getDadosMedicao.ConsultarMedicaoCompleta(request.Empresa, request.Contrato, request.Medicao, request.CNPJContratado, request.CNPJFornecedor, request.DataInicial, request.DataFinal)
                ' QuemAprovou concatenates the column with an empty string, which turns a DBNull
                ' approver into an empty string instead of failing the assignment.
                listaMedicoes = (From item In resultadoMedicao.GetDataSet.Tables(0)
                                    Select New MedicaoCompleta With {
                                     .Empresa = item.Item("Empresa_cont"),
                                     .DescrEmpresa = item.Item("Desc_emp"),
                                     .Obra = item.Item("Obra_cont"),
                                     .CodigoContratado = item.Item("codContratado"),
                                     .DescrContratado = item.Item("contratado"),
                                     .CNPJContratado = item.Item("CNPJContratado"),
                                     .NumeroContrato = item.Item("Cod_cont"),
                                     .DescrContrato = item.Item("Objeto_cont"),
                                     .NumeroMedicao = item.Item("Cod_med"),
                                     .Status = item.Item("Status_med"),
                                     .DescrStatus = item.Item("DescricaoStatus").ToString,
                                     .CodigoFornecedor = item.Item("codFornecedor"),
                                     .DescrFornecedor = item.Item("fornecedor"),
                                     .CNPJFornecedor = item.Item("CNPJFornecedor"),
                                     .NumCidadePrestacaoServ = If(IsDBNull(item.Item("NumCid_med")), Nothing, item.Item("NumCid_med")),
                                     .DescrCidade = If(IsDBNull(item.Item("Desc_cid")), Nothing, item.Item("Desc_cid").ToString()),
                                     .UFCidade = If(IsDBNull(item.Item("DescUF_cid")), Nothing, item.Item("DescUF_cid").ToString()),
                                     .Observacao = item.Item("Obs_med"),
                                     .UltimaMedicao = item.Item("Ultima_med"),
                                     .DataBase = If(IsDBNull(item.Item("DataReajuste_med")), Nothing, item.Item("DataReajuste_med")),
                                     .SubTotal = item.Item("Valor_med"),
                                     .Acrescimos = item.Item("Acres_med"),
                                     .Descontos = item.Item("Desc_med"),
                                     .DescontoVinculado = item.Item("DescVinc_med"),
                                     .Excedente = item.Item("ValorExcedente_med"),
                                     .Total = item.Item("total"),
                                     .DataIniMedicao = If(IsDBNull(item.Item("DataInicio")), Nothing, item.Item("DataInicio")),
                                     .DataFimMedicao = If(IsDBNull(item.Item("DataFim")), Nothing, item.Item("DataFim")),
                                     .DataCadastro = item.Item("DtCriacao_med"),
                                     .UsrCadastro = item.Item("Quem_med"),
                                     .QuemAprovou = item.Item("UsrAprov_med") & ""
                                 }).ToList

                For Each medicao As MedicaoCompleta In listaMedicoes
                    System.Threading.Tasks.Task.Run(
                            Sub()
                                Try
                                    RetornarDescontosMedicao(medicao)
                                Catch
                                End Try
                            End Sub)

                    ' The order matters. Additions and discounts read header totals already set,
                    ' and linked advances inspect the items, so RetornarItensMedicao must precede
                    ' RetornarAdiantamentoVinculado. Approvals come last and may overwrite
                    ' QuemAprovou from the header.
                    RetornarDescontosMedicao(medicao)
                    RetornarAcrescimosDescontosMedicao(medicao)
                    RetornarItensMedicao(medicao)
                    RetornarAdiantamentoVinculado(medicao)
                    RetornarAprovacoesMedicao(medicao)
                Next

                Return listaMedicoes

            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Looks up the existing measurement by company, contract and number. If one is found, only
        ''' the supplier, city, observation, last-measurement flag and, when supplied, the base date
        ''' are replaced, and status and amounts are kept. Otherwise it builds a new record with
        ''' code 0, status 0, zero amounts, the current time as creation date and the authenticated
        ''' user as creator.
        ''' </summary>
        Private Function GerarListaInfoMedicao(request As ManterMedicaoRequest) As MedicoesInfo
            Dim info, medicaoPrincipal As MedicoesInfo
            Dim gerMedicao As New GerMedicao()

            Try
                medicaoPrincipal = DirectCast(gerMedicao.ConsultarMedicaoPorChave(request.Empresa, request.NumeroContrato, request.NumeroMedicao), _Medicoes)?.GetInfoData

                ' An Empresa_med of 0 is treated as "no stored measurement for this key".
                If medicaoPrincipal.Empresa_med <> 0 Then
                    medicaoPrincipal.CodPes_med = request.CodigoFornecedor
                    medicaoPrincipal.NumCid_med = request.NumCidadePrestacaoServ
                    medicaoPrincipal.Obs_med = request.Observacao
                    medicaoPrincipal.Ultima_med = request.UltimaMedicao

                    ' When DataBase is absent, the stored readjustment date is kept, not cleared.
                    If request.DataBase.HasValue Then
                        medicaoPrincipal.DataReajuste_med = request.DataBase.Value
                    End If

                    Return medicaoPrincipal
                Else
                    ' Desc_med totals the request's linked advances plus every item's advance
                    ' discounts; advances of 100 and 50 with item discounts of 20 and 30 give 200.
                    ' Empty lists add 0.
                    info = New MedicoesInfo With {
                            .Empresa_med = request.Empresa,
                            .Contrato_med = request.NumeroContrato,
                            .Cod_med = 0,
                            .DtCriacao_med = DateTime.Now,
                            .Quem_med = AutenticadorHandler.UsuarioAutenticado,
                            .Status_med = 0,
                            .Ultima_med = request.UltimaMedicao,
                            .CalcAprov_med = False,
                            .Valor_med = 0,
                            .Desc_med = request.Adiantamentos.Sum(Function(desc) desc.Valor) + request.Itens.Sum(Function(x) x.DescontosAdiantamentos.Sum(Function(w) w.Valor)),
                            .Acres_med = 0,
                            .ValorExcedente_med = 0,
                            .DescVinc_med = 0,
                            .CodPes_med = request.CodigoFornecedor,
                            .NumCid_med = request.NumCidadePrestacaoServ,
                            .Obs_med = request.Observacao
                        }

                    ' The readjustment date is set only when the request supplies one; otherwise
                    ' the new record leaves it unset.
                    If request.DataBase.HasValue Then
                        info.DataReajuste_med = request.DataBase.Value
                    End If

                    Return info
                End If
            Catch ex As Exception
                Throw
            End Try
        End Function

    End Class
End Namespace
