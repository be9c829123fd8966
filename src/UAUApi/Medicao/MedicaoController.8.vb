' Exposes Web API endpoints for contract measurements: one builds a full measurement bulletin for
' a contract, and the other two pass the authenticated user and request filters to the mobile
' integration layer. The bulletin endpoint checks the company, then the contract, then the user's
' emission permission, and returns an error response at the first failure. It then reads ADO
' recordsets and a Medicoes view, walks the measurement rows twice with the cursor moved between
' passes, and derives contract totals and percentages from the values it accumulates. In every
' endpoint, any exception becomes a server-error response through ResponseHandler.
Imports UAUApi.Models.BoletimMedicao
Imports UAUApi.Models.Medicao
Imports Talledex.UAU
Imports System.Web.Http
Imports System.Runtime.Remoting.Messaging
Imports Talledex.UAU.Comp
Imports Talledex.UAU.Obras
Imports Talledex.UAU.Repositorio
Imports UAUADODB
Imports System.Net.Http
Imports System.Net.Mail
Imports System.Net
Imports Swashbuckle.Swagger.Annotations
Imports Talledex.UAU.Comp.Calculos
Imports UAU.Reports.Services.ModelResponse

Namespace Medicao
    Partial Public Class MedicaoController
        Inherits ApiController

        ''' <summary>
        ''' Builds the bulletin for one contract; a request medicao of zero means the latest
        ''' measurement drives the physical-progress and advance-process queries. The response lists
        ''' every measurement row in the view from where the cursor stands, along with contract,
        ''' supplier, phone and contact data. The physical-progress list is included only when
        ''' request.avancoFisico is set.
        ''' </summary>
        <Route("ConsultarBoletimMedicao")>
        <Integracao>
        <SwaggerResponse(HttpStatusCode.OK, "Boletim de medições", GetType(ObjetoBoletimMedicao))>
        <SwaggerResponse(HttpStatusCode.BadRequest, "Não foi possível realizar sua requisição.", GetType(ResponseHandler))>
        <SwaggerResponse(HttpStatusCode.InternalServerError, "Ocorreu um erro ao processar sua requisição.", GetType(ResponseHandler))>
        Public Function ConsultarBoletimMedicao(request As ConsultarBoletimMedicaoRequest) As IHttpActionResult
            ' The user name is upper-cased once and reused for the permission check and for the
            ' not-found message.
            Dim Usuario As String = UCase(AutenticadorHandler.UsuarioAutenticado)

            Dim gerenciadorPermissoes As New GerPermissoes

            'Instancia Models
            Dim boletimMedicaoContrato As Medicoes
            Dim gerenciadorContratos As New GerContratos
            Dim gerMedicoes As New MedicaoContrato
            Dim gerContratos2 As New GerContratos
            Dim validacaoDePermissao As New Comp.Seguranca.ValidadePermissao

            'Instancia modelo de retorno
            Dim boletimMedicao As New ObjetoBoletimMedicao()

            Dim rsInfoContrato As Recordset

            Dim rsTelefones As Recordset
            Dim rsPessoaJuridica As Recordset
            Dim rsDadosAvancoFisico As Recordset
            Dim rsItens As Recordset

            Dim dadosMedicao As DadosMedicoes

            Dim boletimMed As DadosAvancoFisico
            Dim avancoQuantFinan As DadosAvancoQuantFinan

            Dim gerenciadorObras = New Comp.GerObras

            ' valcontrato ends as the measured value plus the readjusted balance, and it is the
            ' denominator of every percentage below; valcontrato2 keeps the balance alone.
            Dim valcontrato, valcontrato2 As Double
            Dim totalAdiant As Double
            Dim valDiretCont As Double
            Dim totalMedAdianto As Double
            ' totalretido and SaldoAdiant are overwritten on each row of the listing loop, so they
            ' end up holding the values from the last row.
            Dim totalretido As Double
            Dim SaldoAdiant As Double
            Dim ValorBrutoMedicao As Double

            Dim validacao As New Talledex.UAU.Vendas.Validacoes.ValidacoesDaVenda
            Dim rsProcessos As New Recordset

            Try
                If Not validacao.EmpresaExiste(request.empresa) Then
                    Return ResponseHandler.BadRequest("A empresa " & request.empresa & " não existe no sistema UAU.", "")
                End If

                ' An empty lookup covers both a missing contract and one the user cannot reach, so
                ' both cases share the same message.
                If gerenciadorContratos.ConsultarContratoPorChave(request.empresa, request.contrato).RowCount = 0 Then
                    Return ResponseHandler.BadRequest("O contrato " & request.contrato & " não existe ou o usuário " & Usuario & " não tem acesso.", "")
                End If

                'Validação das permissões do usuário para o recurso utilizado
                validacaoDePermissao = gerenciadorPermissoes.UsuarioPossuiPermissao(Usuario, "OBMEDCONT", EnumPermissaoUAU.Emissao)

                If Not validacaoDePermissao.TemPermissao Then
                    Return ResponseHandler.NaoAutorizado(validacaoDePermissao.MensValidacao, "")
                End If

                'Consulta medição
                boletimMedicaoContrato = gerMedicoes.ConsultarBoletimMedicao(request.empresa, request.contrato, If(request.medicao = 0, "", request.medicao))
                ' An empty bulletin returns 200 with no body rather than an error. A medicao of
                ' zero was sent to the query above as an empty string.
                If boletimMedicaoContrato.RowCount = 0 Then Return Ok()

                rsInfoContrato = gerMedicoes.ConsultarInfoContrato(request.empresa, request.contrato)
                ' Cod_pes is taken from the current row of the contract-info recordset, which is
                ' its first row right after the query.
                rsTelefones = gerMedicoes.ConsultarTelefone(rsInfoContrato.Fields("Cod_pes").Value)
                rsPessoaJuridica = gerMedicoes.ConsultarPessoaJuridica(rsInfoContrato.Fields("Cod_pes").Value)
                valcontrato = gerMedicoes.CalculaValorMedido(request.contrato, False, request.empresa, boletimMedicaoContrato.GetColumn("Obra"), False, 0, 0, False, 0)
                valcontrato2 = gerContratos2.CalcularSaldoReajustado(request.contrato, "", request.empresa)
                rsItens = gerMedicoes.ConsultarItemMedicaoContrato(request.empresa, boletimMedicaoContrato.GetColumn("Obra"), request.contrato)
                ' For example, a measured value of 60000 plus a readjusted balance of 40000 gives
                ' a contract value of 100000.
                valcontrato += valcontrato2

                ' The first pass only accumulates totals across all rows and leaves the cursor at
                ' EOF. The sum is recomputed on each row, so after the loop it reflects every row.
                While Not boletimMedicaoContrato.DefaultView.EOF
                    totalAdiant += boletimMedicaoContrato.GetColumn("TotalAdiantamentos")
                    valDiretCont += boletimMedicaoContrato.GetColumn("ValorMedicoesAdiantadas")
                    totalMedAdianto += boletimMedicaoContrato.GetColumn("ValorDescontado")
                    ' For example, rows with advances of 1000 and 500, advanced measurements of
                    ' 2000 and 0, and discounts of 300 and 200 give 1500 + 2000 - 500 = 3000.
                    ValorBrutoMedicao = MetodosGerais.Round(totalAdiant + valDiretCont - totalMedAdianto, 2, MidpointRounding.AwayFromZero)
                    boletimMedicaoContrato.MoveNext()

                End While

                ' Rewinding and then jumping to the end leaves the cursor on the last row, so the
                ' header fields and the range check below read the highest measurement.
                boletimMedicaoContrato.DefaultView.MoveFirst()
                boletimMedicaoContrato.DefaultView.MoveLast()

                boletimMedicao.Medicao = boletimMedicaoContrato.GetColumn("Medicao")
                boletimMedicao.ContratadoMedicao = boletimMedicaoContrato.GetColumn("CodFornecedorMedicao")
                boletimMedicao.DescrContratadoMedicao = boletimMedicaoContrato.GetColumn("FornecedorMedicao")

                ' If the last row's measurement is 5, a request for 7 is rejected; a request of
                ' zero never exceeds it.
                If request.medicao > boletimMedicaoContrato.GetColumn("Medicao") Then Return ResponseHandler.BadRequest("A medição " & request.medicao & " não existe no sistema UAU.", "")


                ' Only this branch rewinds the view. In the other branch the cursor stays on the
                ' last row, and that is where the listing loop below starts.
                If request.medicao = 0 Then
                    rsDadosAvancoFisico = gerMedicoes.ConsultarAvancoFisico(request.empresa, request.contrato, boletimMedicaoContrato.GetColumn("Medicao"), boletimMedicaoContrato.GetColumn("CasaDecQtde_Cont"), boletimMedicaoContrato.GetColumn("CasaDecPreco_Cont"))
                    rsProcessos = gerMedicoes.ConsultarProcessosAdiantamentoMedicao(request.empresa, boletimMedicaoContrato.GetColumn("Obra"), request.contrato, boletimMedicaoContrato.GetColumn("Medicao"))
                    boletimMedicaoContrato.DefaultView.MoveFirst()
                Else
                    rsDadosAvancoFisico = gerMedicoes.ConsultarAvancoFisico(request.empresa, request.contrato, request.medicao, boletimMedicaoContrato.GetColumn("CasaDecQtde_Cont"), boletimMedicaoContrato.GetColumn("CasaDecPreco_Cont"))
                    rsProcessos = gerMedicoes.ConsultarProcessosAdiantamentoMedicao(request.empresa, boletimMedicaoContrato.GetColumn("Obra"), request.contrato, request.medicao)
                End If

                boletimMedicao.Empresa = request.empresa
                ' The company, object and supplier fields come from the current row of the item
                ' recordset.
                boletimMedicao.DescrEmpresa = rsItens.Fields("Desc_emp").Value
                boletimMedicao.Obra = boletimMedicaoContrato.GetColumn("Obra")
                boletimMedicao.DescrObra = gerenciadorObras.ConsultarDescricaoObra(request.empresa, boletimMedicaoContrato.GetColumn("Obra"))
                boletimMedicao.Objeto = rsItens.Fields("Objeto_cont").Value
                boletimMedicao.Contrato = request.contrato
                boletimMedicao.Contratado = rsItens.Fields("CodPes_cont").Value
                boletimMedicao.DescrContratado = rsItens.Fields("Nome_pes").Value
                boletimMedicao.Telefone = ""

                ' The phone field stays empty when nothing matches. A phone is taken only when its
                ' Tipo_tel equals the contract person's Tipo_pes, and a later match overwrites an
                ' earlier one.
                While Not rsTelefones.EOF

                    If rsInfoContrato.Fields("Tipo_pes").Value = 1 And rsTelefones.Fields("Tipo_tel").Value = 1 Then
                        boletimMedicao.Telefone = rsTelefones.Fields("DDD_tel").Value + " - " + rsTelefones.Fields("Fone_tel").Value
                    ElseIf rsInfoContrato.Fields("Tipo_pes").Value = 0 And rsTelefones.Fields("Tipo_tel").Value = 0 Then
                        boletimMedicao.Telefone = rsTelefones.Fields("DDD_tel").Value + " - " + rsTelefones.Fields("Fone_tel").Value
                    End If

                    rsTelefones.MoveNext()
                End While

                boletimMedicao.Contato = rsInfoContrato.Fields("nome_pes").Value

                ' When Tipo_pes is 1 and a legal-person row exists, its Contato_pj replaces the
                ' person name set just above.
                If rsInfoContrato.Fields("Tipo_pes").Value = 1 AndAlso Not rsPessoaJuridica.EOF Then
                    boletimMedicao.Contato = rsPessoaJuridica.Fields("Contato_pj").Value
                End If

                boletimMedicao.Medicoes = New List(Of DadosMedicoes)

                ' Second pass: each remaining row becomes one DadosMedicoes entry, with the values
                ' copied from the view as they are.
                While Not boletimMedicaoContrato.DefaultView.EOF

                    dadosMedicao = New DadosMedicoes
                    dadosMedicao.Medicao = boletimMedicaoContrato.GetColumn("Medicao")
                    dadosMedicao.Periodo = boletimMedicaoContrato.GetColumn("DataInicio") + " - " + boletimMedicaoContrato.GetColumn("DataFim")
                    dadosMedicao.Data = Utilitarios.ValidarDataNulaComRetorno(boletimMedicaoContrato.GetColumn("DataCriacaoMedicao")).Value
                    ' Concatenating with an empty string turns a null invoice number into an empty
                    ' string.
                    dadosMedicao.NotaFiscal = boletimMedicaoContrato.GetColumn("NumNfAux_nfe") & ""
                    dadosMedicao.BrutoFisico = boletimMedicaoContrato.GetColumn("ValorBrutoMedicao")
                    dadosMedicao.FatDiretoOutrosDebitos = boletimMedicaoContrato.GetColumn("TotalAdiantamentos")
                    dadosMedicao.MedicaoAdiantada = boletimMedicaoContrato.GetColumn("ValorMedicoesAdiantadas")
                    dadosMedicao.Retencao = boletimMedicaoContrato.GetColumn("ValorRetencoes")
                    dadosMedicao.Desconto = boletimMedicaoContrato.GetColumn("ValorDescontadoConsiderandoAnteriores")
                    dadosMedicao.SaldoAdiantado = boletimMedicaoContrato.GetColumn("SaldoAdiantamento")
                    dadosMedicao.ValorLiquido = boletimMedicaoContrato.GetColumn("ValorLiquidoMedicao")
                    dadosMedicao.ValorNF = boletimMedicaoContrato.GetColumn("ValorTotNota_nfe")

                    totalretido = boletimMedicaoContrato.GetColumn("ValorBrutoMedicaoConsiderandoAnteriores")
                    SaldoAdiant = boletimMedicaoContrato.GetColumn("SaldoAdiantamento")

                    boletimMedicao.Medicoes.Add(dadosMedicao)

                    boletimMedicaoContrato.MoveNext()
                End While

                ' The loop leaves the view at EOF. Stepping back one row returns to the last
                ' measurement, so observacao is read from that row.
                boletimMedicaoContrato.DefaultView.MovePrevious()

                ' For example, 25000 retained over a contract value of 100000 gives 25.00. If
                ' valcontrato is zero, the Double division does not throw; it yields an infinity
                ' or NaN instead.
                boletimMedicao.MedicaoFisicaAcumulada = MetodosGerais.Round(((totalretido / valcontrato) * 100), 2, MidpointRounding.AwayFromZero)
                boletimMedicao.ValoresADescontar = MetodosGerais.Round(((SaldoAdiant / valcontrato) * 100), 2, MidpointRounding.AwayFromZero)
                boletimMedicao.SaldoContratualLiquido = MetodosGerais.Round(((valcontrato2 / valcontrato) * 100), 2, MidpointRounding.AwayFromZero)
                boletimMedicao.VlrContratual = MetodosGerais.Round(valcontrato, 2, MidpointRounding.AwayFromZero)
                ' For example, 100000 - 25000 - 3000 gives a net contractual value of 72000.
                boletimMedicao.VlrContratualLiquido = MetodosGerais.Round(valcontrato - totalretido - ValorBrutoMedicao, 2, MidpointRounding.AwayFromZero)
                boletimMedicao.Observacao = boletimMedicaoContrato.GetColumn("observacao")
                boletimMedicao.Nota = "Do valor da medição aprovada serão deduzidos os valores de faturamento direto, adiantamentos e eventuais descontos realizados. Pelo presente instrumento, o Contratado reconhece que o valor da medição descrito acima reflete o total executado do escopo contratual, tendo sido o quantitativo executado integralmente medido, não fazendo jus a nenhum outro valor, seja a que título for, concedendo desde já a mais ampla, geral e irrevogável quitação à Contratante."

                ' The filter keeps only rows flagged as the final measurement. If any such row
                ' remains, the bulletin also carries the full-discharge clause.
                boletimMedicaoContrato.Filter = "Ultima_med > 0"

                If Not boletimMedicaoContrato.DefaultView.EOF Then
                    boletimMedicao.NotaQuitacao = "Nestes termos, CONTRATADA dá rasa, plena, geral, irrevogável e irretratável quitação quanto às todas as obrigações assumidas no CONTRATO, nos termos dos artigos 840 e seguintes do Código Civil, nada tendo a reclamar em Juízo ou fora dele, em tempo algum, renunciando, desde já, quaisquer eventuais ações ou medidas judiciais ou extrajudiciais que tenha, direta ou indiretamente, vinculação aos serviços prestados descritos neste termo, seja a que título for."
                End If

                ' Clearing the filter restores the full view after the check.
                boletimMedicaoContrato.Filter = ""

                ' Each progress row produces two DadosAvancoQuantFinan objects with the same
                ' shape: one filled from the quantity columns and one from the money-total
                ' columns.
                If request.avancoFisico Then
                    boletimMedicao.AvancoFisico = New List(Of DadosAvancoFisico)

                    While Not rsDadosAvancoFisico.EOF

                        boletimMed = New DadosAvancoFisico
                        boletimMed.Item = rsDadosAvancoFisico.Fields("item").Value
                        boletimMed.Descricao = rsDadosAvancoFisico.Fields("descricao").Value
                        boletimMed.Unidade = rsDadosAvancoFisico.Fields("unidade").Value
                        boletimMed.Qtde = rsDadosAvancoFisico.Fields("qtde").Value
                        boletimMed.Preco = rsDadosAvancoFisico.Fields("preco").Value
                        boletimMed.Total = rsDadosAvancoFisico.Fields("totalItem").Value

                        avancoQuantFinan = New DadosAvancoQuantFinan
                        avancoQuantFinan.AcumAnterior = rsDadosAvancoFisico.Fields("qtdeItemMedicaoAcumAnterior").Value
                        avancoQuantFinan.TotalAtual = rsDadosAvancoFisico.Fields("qtdeItemMedicaoAtual").Value
                        avancoQuantFinan.TotalAcum = rsDadosAvancoFisico.Fields("qtdeTotalAcum").Value
                        avancoQuantFinan.SaldoContrato = rsDadosAvancoFisico.Fields("qtdeSaldoContrato").Value

                        boletimMed.AvancoQuantitativo = avancoQuantFinan

                        avancoQuantFinan = New DadosAvancoQuantFinan
                        avancoQuantFinan.AcumAnterior = rsDadosAvancoFisico.Fields("totalItemMedicaoAcumAnterior").Value
                        avancoQuantFinan.TotalAtual = rsDadosAvancoFisico.Fields("totalItemMedicaoAtual").Value
                        avancoQuantFinan.TotalAcum = rsDadosAvancoFisico.Fields("totalItemAcum").Value
                        avancoQuantFinan.SaldoContrato = rsDadosAvancoFisico.Fields("totalItemSaldoContrato").Value

                        boletimMed.AvancoFinanceiro = avancoQuantFinan

                        boletimMedicao.AvancoFisico.Add(boletimMed)
                        rsDadosAvancoFisico.MoveNext()
                    End While

                End If

                ' A bulletin with no linked advance processes leaves AdiantamentoVinculado unset
                ' rather than set to an empty list.
                If rsProcessos.RecordCount <> 0 Then
                    Dim gerProcessoPagamento = New GerProcessoPagamento
                    boletimMedicao.AdiantamentoVinculado = New List(Of AdiantamentoVinculado)

                    While Not rsProcessos.EOF
                        Dim adiantamento = New AdiantamentoVinculado
                        adiantamento.Codigo = rsProcessos.Fields("NumAdiant_AdMed").Value
                        adiantamento.NumeroProcesso = rsProcessos.Fields("NumProc_AdCont").Value
                        adiantamento.Fornecedor = rsProcessos.Fields("Nome_Pes").Value
                        adiantamento.CodigoFornecedor = rsProcessos.Fields("cod_pes").Value
                        adiantamento.CnpjFornecedor = rsProcessos.Fields("cpf_pes").Value
                        adiantamento.Valor = rsProcessos.Fields("Valor_AdMed").Value
                        adiantamento.ValorExcedido = rsProcessos.Fields("ValorExcedente_AdSiMed").Value
                        adiantamento.Tipo = rsProcessos.Fields("TipoDoc_Proc").Value
                        ' The type description is resolved from the same TipoDoc_Proc value that
                        ' is stored in Tipo.
                        adiantamento.DescrTipo = gerProcessoPagamento.GetEnumDescription(rsProcessos.Fields("TipoDoc_Proc").Value)
                        adiantamento.Nominal = rsProcessos.Fields("ChqNome_Proc").Value
                        adiantamento.NotaFiscal = rsProcessos.Fields("DocFiscal_Proc").Value
                        adiantamento.ValorNF = rsProcessos.Fields("VlDocFisc_Proc").Value
                        ' Concatenating with an empty string turns a null date into an empty
                        ' string, which is then mapped to Nothing instead of being passed through.
                        adiantamento.DataPagamento = If(rsProcessos.Fields("DataPagamento").Value & "" <> "", rsProcessos.Fields("DataPagamento").Value, Nothing)

                        boletimMedicao.AdiantamentoVinculado.Add(adiantamento)

                        rsProcessos.MoveNext()
                    End While
                End If

                Return Ok(boletimMedicao)
            Catch ex As Exception
                ' Any failure in the lookups, calculations or field reads above is returned as a
                ' server error instead of propagating.
                Return ResponseHandler.ServerError(ex, "")
            End Try
        End Function

        ''' <summary>
        ''' Returns the measurement count that MedicaoIntegration computes for the authenticated
        ''' user.
        ''' </summary>
        <Route("ContarMedicoes")>
        Public Function ContarMedicoes(request As ContaMedicoesPendentesRequest) As IHttpActionResult
            Try
                Dim mediIntegration = New Talledex.UAU.Comp.IntegracaoMobileAPI.Medicao.MedicaoIntegration()

                Return Ok(mediIntegration.ContarMedicoes(AutenticadorHandler.UsuarioAutenticado))
            Catch e As Exception
                Return ResponseHandler.ServerError(e, "")
            End Try
        End Function

        <Route("RetornarMedicoes")>
        Public Function RetornarMedicoes(request As RetornarMedicoesRequest) As IHttpActionResult
            Try
                Dim mediIntegration = New Talledex.UAU.Comp.IntegracaoMobileAPI.Medicao.MedicaoIntegration()

                ' The request's filters are forwarded together with the authenticated user; the
                ' remaining arguments are fixed constants.
                Return Ok(mediIntegration.RetornarMedicoes(request.medicao, AutenticadorHandler.UsuarioAutenticado, request.empresa, request.obra,
                                                           request.contrato, request.departamento, request.cargo, 100, "", Nothing, 0))
            Catch e As Exception
                Return ResponseHandler.ServerError(e, "")
            End Try
        End Function

    End Class
End Namespace
