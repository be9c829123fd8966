Imports Talledex.UAU.Vendas.DTOs

Namespace Gerenciadores
Partial Public Class GerComissoes

    ''' <summary>
    ''' Percentage shares are rounded to cents, and only items that generate commission count toward the expected total,
    ''' so the sum can drift from that total by a few cents. That drift is settled after the loop.
    ''' </summary>
    Public Function DistribuirComissaoIntegrantes(parcelamento As List(Of DTOAssistenteVendaParcela), valorComissao As Double, distribuicao As List(Of Comissao.DTOComissaoDistribuicao), parcelamentoDistribuicao As List(Of Comissao.DTOComissaoParcelamento), dataVenda As Date, valorVenda As Double) As List(Of DTOAssistenteVendaComissao)

        Dim colComissoes As New List(Of DTOAssistenteVendaComissao)
        Dim lstParcelamentoDistribuicao As New List(Of Comissao.DTOComissaoParcelamento)
        Dim valorTotalDescontado As Double = 0
        Dim diferencaCentavos As Double

        Try

            'Ordena parcelas por data de vencimento
            parcelamento = (From p As DTOAssistenteVendaParcela In parcelamento Order By p.DataVencimento).ToList()

            'Percorre cada item da distribuição
            For Each distri In distribuicao
                With distri
                    ' Every distribution item is flagged, including those that produce no
                    ' commission.
                    .FazParteDaEstrutura = True

                    'Adiciona valor calculado conforme tipo de cobrança
                    Select Case .Tipo_cob
                        Case Comissao.TipoCobranca.Percentual
                            .ValorCalculado = Math.Round(valorComissao * (.Valor_cob / 100), 2)
                            If Not .GerarComissao_cob Then valorTotalDescontado -= .ValorCalculado

                        Case Comissao.TipoCobranca.Valor
                            .ValorCalculado = .Valor_cob
                            ' Fixed amounts that generate commission are added to the expected
                            ' total, so they are not treated as rounding difference.
                            If .GerarComissao_cob Then valorTotalDescontado += .Valor_cob
                    End Select
                End With

                'Se há valor na comissão para calcular E gera comissão
                If distri.ValorCalculado > 0 AndAlso distri.GerarComissao_cob Then

                    'Carrega lista de parcelamento desta distribuição
                    lstParcelamentoDistribuicao = (From p As Comissao.DTOComissaoParcelamento In parcelamentoDistribuicao Where p.CodCargo_cop = distri.CodCargo_cob AndAlso p.CodigoPessoa = distri.CodigoPessoa AndAlso p.TipoComissao_cop = distri.Tipo_cob AndAlso p.CodigoPessoaCargo_cop = distri.CodigoPessoaCargo_cob Order By p.FormaLiberacao_cop).ToList

                    PreencherControleComissaoVenda(colComissoes, lstParcelamentoDistribuicao, distri, valorVenda, dataVenda, 0, 0, parcelamento, "", Nothing, Nothing)

                End If
            Next

            'Calcula valor desfasado para possível ajuste de centavos
            diferencaCentavos = (valorComissao + valorTotalDescontado) - colComissoes.Sum(Function(p) p.ValorDaComissao)

            'Aplica o ajuste de centavos na primeira comissão
            If diferencaCentavos <> 0 Then

                ' Example: a commission of 100 split as 3 × 33.33% gives 99.99, so 0.01 is added.
                ' The difference can also be negative.
                For Each itemComissao In colComissoes

                    ' The difference goes to the first positive commission in insertion order. If
                    ' no commission is positive, no adjustment is made.
                    If itemComissao.ValorDaComissao > 0 Then

                        itemComissao.ValorDaComissao += diferencaCentavos
                        Exit For

                    End If

                Next

            End If

            Return colComissoes

        Catch ex As Exception

            Throw

        End Try

    End Function

    ''' <summary>
    ''' Reads ValorCalculado as already filled and does not recompute it. Returns True or rethrows,
    ''' and only appends to dtoVenda.Comissoes.
    ''' </summary>
    Public Function PreencherComissoesDaVenda(ByRef dtoVenda As DTOAssistenteVenda, dadosComissao As Comissao.DTOComissao, dataVenda As Date, valorVenda As Double, usuarioLogado As String) As Boolean

        Dim objGerObras As New Talledex.UAU.Comp.GerObras
        Dim codPessoaOld As Integer = -1
        Dim indexMaster As Integer
        Dim lstParcelamentoDistribuicao As New List(Of Comissao.DTOComissaoParcelamento)
        Dim colComissoes As New List(Of DTOAssistenteVendaComissao)

        Try

            'Adiciona cada item da coleção
            For Each item In dadosComissao.Distribuicao.OrderBy(Function(x) x.CodigoPessoa).ThenBy(Function(y) y.CodCargo_cob).ToList
                With item
                    'Caso a pessoa seja diferente da lida anteriormente, reseta o controle de 'indexMaster'
                    If codPessoaOld <> .CodigoPessoa Then
                        ' Nothing on an Integer gives 0. Sorting by CodigoPessoa keeps each
                        ' person's items consecutive, so the reset happens once per person.
                        indexMaster = Nothing
                        codPessoaOld = .CodigoPessoa
                    End If

                    'Somente inclui na coleção os itens que geram comissão
                    If .GerarComissao_cob AndAlso .ValorCalculado > 0 Then

                        'Carrega lista de parcelamento desta distribuição
                        lstParcelamentoDistribuicao = (From p As Comissao.DTOComissaoParcelamento In dadosComissao.ParcelamentoDistribuicao Where p.CodCargo_cop = .CodCargo_cob AndAlso p.CodigoPessoa = .CodigoPessoa AndAlso p.CodigoPessoaCargo_cop = .CodigoPessoaCargo_cob AndAlso p.TipoComissao_cop = .Tipo_cob).ToList

                        PreencherControleComissaoVenda(colComissoes, lstParcelamentoDistribuicao, item, valorVenda, dataVenda, indexMaster, dtoVenda.Empresa, dtoVenda.Parcelas, usuarioLogado, dadosComissao.Distribuicao, dadosComissao.ParcelamentoDistribuicao)

                    End If

                End With

            Next

            If colComissoes.Count > 0 Then
                dtoVenda.Comissoes.AddRange(colComissoes)
            End If

            Return True

        Catch ex As Exception
            Throw
        End Try

    End Function

End Class
End Namespace
