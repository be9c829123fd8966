' Turns a renegotiation wizard DTO into a renegotiated sale object and rewrites the sale's
' insurance and indexer plan rows. RetornaDadosVendaRenegociacao copies header fields,
' installments and indexer plans into business objects and writes nothing to the database.
' ExcluirSegurosExistentes and GravarSeguroDaVenda act on the same VendasSeguro key. The delete
' clears every row for the sale, so running it before the insert leaves only the DTO's insurances.
' AtualizarPlanoIndexador deletes and reinserts the indexer plans and returns a before/after text
' log. Every method keys its rows by the DTO's Empresa, Obra and NumeroVenda, and every caught
' exception is rethrown unchanged.
Option Strict Off
Option Explicit On

#Region "Imports"
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.Vendas.DTOs
Imports Talledex.UAU.Vendas.ObjetosDeNegocio
Imports Talledex.UAU.Vendas.Utilitarios
Imports System.Text

#End Region

Namespace Gerenciadores
Partial Public Class GerRenegociacao

#Region "Métodos privados para incluir para se construir pré funciona"

    ''' <summary>
    ''' Builds the VendaRenegociada in memory only. The tipoRenegociacao byte is stored as given in
    ''' TipoRenegocicao, and the installment and indexer plan lists are rebuilt from the DTO
    ''' collections.
    ''' </summary>
    Private Function RetornaDadosVendaRenegociacao(
                      dtoRenegociacao As DTOAssistenteRenegociacao,
                      tipoRenegociacao As Byte) As Talledex.UAU.Vendas.ObjetosDeNegocio.Venda.VendaRenegociada
        Dim vendaRenegociacao As Talledex.UAU.Vendas.ObjetosDeNegocio.Venda.VendaRenegociada

        ' RenegociaVendaAPI is always set to False here. Every other header value is copied
        ' straight from the DTO with no validation or conversion.
        vendaRenegociacao = New Talledex.UAU.Vendas.ObjetosDeNegocio.Venda.VendaRenegociada() With
                            {
                                .Empresa = dtoRenegociacao.Empresa,
                                .Obra = dtoRenegociacao.Obra,
                                .Numero = dtoRenegociacao.NumeroVenda,
                                .Desconto = dtoRenegociacao.ValorDescontoRenegociacao,
                                .Acrescimo = dtoRenegociacao.ValorAcrescimoRenegociacao,
                                .Usuario = dtoRenegociacao.Usuario,
                                .RenegociarValorReajustado = dtoRenegociacao.RenegociarValorReajustado,
                                .PermiteEmitirBoleto = dtoRenegociacao.PermiteEmitirBoleto,
                                .RenegociaVendaAPI = False,
                                .ValorHonorario = dtoRenegociacao.ValorHonorario,
                                .TipoRenegocicao = tipoRenegociacao,
                                .DataCalculo = dtoRenegociacao.DataCalculo,
                                .DataDaManutencao = dtoRenegociacao.DataManutencao,
                                .EditarItens = dtoRenegociacao.EditandoItens
                            }


        ' Each generated DTO installment yields exactly one Parcela, so an empty ParcelasGeradas
        ' gives an empty Parcelas list. The index argument pg of the Select overload is not read.
        vendaRenegociacao.Parcelas = dtoRenegociacao.ParcelasGeradas.Select(
                                        Function(p As DTOAssistenteVendaParcela, pg As Integer) As Talledex.UAU.Vendas.ObjetosDeNegocio.Venda.Parcela
                                            Dim parcela As New Talledex.UAU.Vendas.ObjetosDeNegocio.Venda.Parcela()
                                            parcela.NumeroParcelaGeral = p.NumeroParcelaGeral
                                            parcela.NumeroParcela = p.NumeroParcela
                                            parcela.DataVencimento = p.DataVencimento
                                            parcela.ValorPrincipal = p.ValorPrincipal
                                            parcela.TipoParcela = p.TipoParcela
                                            parcela.MeioRecebimentoPreferencial = p.MeioPreferencial
                                            parcela.ClienteCobrancaNum = p.ClienteCobranca
                                            parcela.NumNFVinculada = p.NumNFVinculada
                                            ' Every rebuilt installment starts as not received,
                                            ' whatever state the DTO row carries.
                                            parcela.ParcelaRecebida = Talledex.UAU.Vendas.Enumeradores.EnumeradoresVenda.SimNao.Nao
                                            parcela.IndiceReajuste = p.IndiceReajuste
                                            ' The first interest rate is passed through
                                            ' Funcoes.Converter1PercentualPara100 before storage.
                                            ' The second rate below gets the same conversion, so
                                            ' both rates reach the Parcela on the same scale.
                                            parcela.TaxaPrimeiroJuros = Funcoes.Converter1PercentualPara100(p.TaxaPrimeiroJuros)
                                            parcela.DataInicioPrimeiroJuros = p.DataInicioPrimeiroJuros
                                            parcela.DataInicioReajuste = p.DataInicioReajuste
                                            parcela.FrequenciaVencimento = p.FrequenciaVencimento
                                            parcela.Amortizacao = p.Amortizacao
                                            parcela.BeginEndPrice = p.BeginEndPrice
                                            parcela.TotalParcelasDoGrupo = p.TotalParcelasDoGrupo
                                            parcela.DataPrimeiraParcelaGrupo = p.DataPrimeiraParcelaGrupo
                                            ' GrupoPlanoIndexador is copied only when the DTO has
                                            ' a value. Otherwise the Parcela keeps whatever
                                            ' default its constructor set.
                                            If Not IsNothing(p.GrupoPlanoIndexador) Then
                                                parcela.GrupoPlanoIndexador = p.GrupoPlanoIndexador
                                            End If
                                            parcela.NumeroDoGrupoDaParcela = p.NumeroDoGrupoDaParcela
                                            parcela.TotalParcelasDoGrupoInformado = p.TotalParcelasDoGrupoInformado
                                            ' The second interest pair is copied only when the
                                            ' start date is present and not Date.MinValue and the
                                            ' rate is present. For example, a row with a rate but
                                            ' DataInicioSegundoJuros = Date.MinValue leaves both
                                            ' second interest fields at their defaults.
                                            If Not IsNothing(p.DataInicioSegundoJuros) AndAlso p.DataInicioSegundoJuros <> Date.MinValue And Not IsNothing(p.TaxaSegundoJuros) Then
                                                parcela.DataInicioSegundoJuros = p.DataInicioSegundoJuros
                                                parcela.TaxaSegundoJuros = Funcoes.Converter1PercentualPara100(p.TaxaSegundoJuros)
                                            End If
                                            parcela.CobrarJurosProRata = p.CobrarJurosProRata
                                            parcela.CobrarJurosProRataPrimeiroMes = p.CobrarJurosProRataPrimeiroMes
                                            ' The Cap* fields are copied one to one from the DTO
                                            ' with no defaulting, including when the DTO values
                                            ' are empty.
                                            parcela.CapPrincipal = p.CapPrincipal
                                            parcela.CapCorrecaoAtraso = p.CapCorrecaoAtraso
                                            parcela.CapJuros = p.CapJuros
                                            parcela.CapCorrecao = p.CapCorrecao
                                            parcela.CapMulta = p.CapMulta
                                            parcela.CapJurosAtraso = p.CapJurosAtraso
                                            parcela.CapAcrescimo = p.CapAcrescimo
                                            parcela.CapDesconto = p.CapDesconto
                                            parcela.CapDescontoAntecipacao = p.CapDescontoAntecipacao
                                            parcela.CapTaxaBoleto = p.CapTaxaBoleto
                                            parcela.CapDescontoCusta = p.CapDescontoCusta
                                            parcela.CapRepasse = p.CapRepasse
                                            parcela.CapDescontoCondicional = p.CapDescontoCondicional
                                            ' For TipoParcela "1" the cost (custa) settings come
                                            ' from the DTO, cast into the enumerations, and the
                                            ' observation is reset to empty. The casts do not
                                            ' check the range, so an out-of-range number is stored
                                            ' as that raw enum value.
                                            If p.TipoParcela = "1" Then
                                                parcela.OrigemCusta = CType(p.OrigemCusta, Talledex.UAU.Vendas.Enumeradores.EnumeradoresVenda.OrigemCusta)
                                                parcela.CobrarMultaCusta = CType(p.CobrarMultaCusta, Talledex.UAU.Vendas.Enumeradores.EnumeradoresVenda.SimNao)
                                                parcela.CobrarJurosAtrasoCusta = CType(p.CobrarJurosAtrasoCusta, Talledex.UAU.Vendas.Enumeradores.EnumeradoresVenda.SimNao)
                                                parcela.CobrarTaxaAdministracaoCusta = CType(p.CobrarTaxaAdministracaoCusta, Talledex.UAU.Vendas.Enumeradores.EnumeradoresVenda.SimNao)
                                                parcela.CobrarImpostoCusta = CType(p.CobrarImpostoCusta, Talledex.UAU.Vendas.Enumeradores.EnumeradoresVenda.SimNao)
                                                parcela.CobrarCorrecaoCusta = CType(p.CobrarCorrecaoCusta, Talledex.UAU.Vendas.Enumeradores.EnumeradoresVenda.SimNao)
                                                parcela.RepassarValorLocadorCusta = CType(p.RepassarValorLocadorCusta, Talledex.UAU.Vendas.Enumeradores.EnumeradoresVenda.SimNao)
                                                parcela.TipoDaCusta = p.TipoDaCusta
                                                parcela.ObservacaoCusta = String.Empty
                                            Else
                                                ' Any other installment type gets fixed cost
                                                ' defaults. The origin is Obra. Multa, late
                                                ' interest, correction and passing the value to the
                                                ' landlord are Sim. Administration fee and tax are
                                                ' Nao. TipoDaCusta and ObservacaoCusta stay
                                                ' untouched.
                                                parcela.OrigemCusta = Talledex.UAU.Vendas.Enumeradores.EnumeradoresVenda.OrigemCusta.Obra
                                                parcela.CobrarMultaCusta = Talledex.UAU.Vendas.Enumeradores.EnumeradoresVenda.SimNao.Sim
                                                parcela.CobrarJurosAtrasoCusta = Talledex.UAU.Vendas.Enumeradores.EnumeradoresVenda.SimNao.Sim
                                                parcela.CobrarTaxaAdministracaoCusta = Talledex.UAU.Vendas.Enumeradores.EnumeradoresVenda.SimNao.Nao
                                                parcela.CobrarImpostoCusta = Talledex.UAU.Vendas.Enumeradores.EnumeradoresVenda.SimNao.Nao
                                                parcela.CobrarCorrecaoCusta = Talledex.UAU.Vendas.Enumeradores.EnumeradoresVenda.SimNao.Sim
                                                parcela.RepassarValorLocadorCusta = Talledex.UAU.Vendas.Enumeradores.EnumeradoresVenda.SimNao.Sim
                                            End If
                                            parcela.DiasCarenciaMultaJurosAtraso = p.DiasCarenciaMultaJurosAtraso
                                            parcela.DiasCarenciaCorrecaoAtraso = p.DiasCarenciaCorrecaoAtraso
                                            ' DataInicioPeriodoAluguel is filled from
                                            ' DataCompetencia for every installment type.
                                            parcela.DataInicioPeriodoAluguel = p.DataCompetencia
                                            ' This test reads parcela.TipoParcela, which holds the
                                            ' same value as p.TipoParcela after the earlier copy.
                                            ' Only type "0" receives a TipoSeguro cast from the
                                            ' DTO; other types keep the default.
                                            If parcela.TipoParcela = "0" Then
                                                parcela.TipoSeguro = CType(p.TipoSeguro, Talledex.UAU.Vendas.Enumeradores.EnumeradoresVenda.TipoDeSeguro)
                                                parcela.DataInicioPeriodoAluguel = p.DataCompetencia
                                            End If
                                            parcela.CobrarJurosPrimeiroPeriodo = p.CobrarJurosPrimeiroPeriodo
                                            ' PadraoCobranca is assigned only when present, so a
                                            ' Nothing in the DTO does not overwrite the Parcela
                                            ' default.
                                            If Not IsNothing(p.PadraoCobranca) Then
                                                parcela.PadraoCobranca = p.PadraoCobranca
                                            End If
                                            Return parcela
                                        End Function).AsParallel().ToList()



        ' Indexer plans map Data, Grupo and IndiceReajuste one to one. No deduplication or
        ' ordering is applied.
        vendaRenegociacao.PlanosIndexadores = dtoRenegociacao.PlanosIndexadores.Select(
                                               Function(plano As DTOAssistenteVendaPlanoIndexador, pi As Integer) As Talledex.UAU.Vendas.ObjetosDeNegocio.Venda.PlanoIndexadorDaVenda
                                                   Return New Talledex.UAU.Vendas.ObjetosDeNegocio.Venda.PlanoIndexadorDaVenda() With
                                                   {
                                                   .Data = plano.Data,
                                                   .Grupo = plano.Grupo,
                                                   .IndiceReajuste = plano.IndiceReajuste
                                                   }
                                               End Function).AsParallel().ToList()

        Return vendaRenegociacao
    End Function

    ''' <summary>
    ''' Removes every insurance row of the sale with one DELETE. The statement is built as text and
    ''' run through the VendasSeguro repository's ExecuteSql.
    ''' </summary>
    Private Sub ExcluirSegurosExistentes(dtoRenegociacao As DTOAssistenteRenegociacao)
        Dim strSQL As New StringBuilder
        Dim repVendasSeguro As New VendasSeguro
        Try

            strSQL.Append("DELETE FROM VendasSeguro ")

            ' Empresa and NumeroVenda are concatenated as unquoted numeric literals. Obra is
            ' wrapped in quotes with each single quote doubled, so an Obra of O'1 becomes 'O''1'
            ' in the statement.
            strSQL.Append(" WHERE Empresa_vseg = " & dtoRenegociacao.Empresa)
            strSQL.Append(" AND Obra_vseg = '" & Replace(dtoRenegociacao.Obra, "'", "''") & "' ")
            strSQL.Append(" AND NumVend_vseg = " & dtoRenegociacao.NumeroVenda)

            repVendasSeguro.ExecuteSql(strSQL.ToString)

        Catch ex As Exception
            ' A bare Throw rethrows the same exception with its original stack trace, so callers
            ' see the repository failure unchanged.
            Throw
        End Try

    End Sub


    ''' <summary>
    '''Incluir seguros da venda
    ''' </summary>
    Private Sub GravarSeguroDaVenda(dtoRenegociacao As DTOAssistenteRenegociacao)
        Dim vendasSeguro As New VendasSeguro
        Dim vendasSeguroInfo As VendasSeguroInfo
        Try

            ' One Insert runs per entry in dtoRenegociacao.Seguros, and an empty list inserts
            ' nothing. The key columns come from the DTO header, not from the individual
            ' insurance.
            For Each _seguro In dtoRenegociacao.Seguros


                ' A fresh VendasSeguroInfo is created on each pass, so each Insert receives its
                ' own object rather than one shared instance.
                vendasSeguroInfo = New VendasSeguroInfo

                vendasSeguroInfo.Empresa_vseg = dtoRenegociacao.Empresa
                vendasSeguroInfo.Obra_vseg = dtoRenegociacao.Obra
                vendasSeguroInfo.NumVend_vseg = dtoRenegociacao.NumeroVenda
                vendasSeguroInfo.Tipo_vseg = _seguro.TipoDeSeguro
                ' CBool turns TipoDoValorDoSeguro into the PorTaxa flag. For a numeric value, 0
                ' gives False and any other value gives True.
                vendasSeguroInfo.PorTaxa_vseg = CBool(_seguro.TipoDoValorDoSeguro)
                vendasSeguroInfo.Valor_vseg = _seguro.ValorSeguro
                vendasSeguroInfo.UsrCad_vseg = _seguro.UsuarioDeCadastro
                vendasSeguroInfo.DataCad_vseg = _seguro.DataDeCadastro
                vendasSeguroInfo.Cap_vseg = _seguro.Cap

                vendasSeguro.Insert(vendasSeguroInfo)

            Next

        Catch ex As Exception
            Throw
        End Try

    End Sub


    ''' <summary>
    ''' Replaces the sale's indexer plans with the DTO's list. It returns text describing the plans
    ''' before and after, built from RetornaComentarioPlanoIndexador.
    ''' </summary>
    Private Function AtualizarPlanoIndexador(dtoRenegociacao As DTOAssistenteRenegociacao) As String
        Dim gerVendas As New Comp.GerVenda
        Dim repPlanoIndexador As New PlanoIndexador
        Dim comentarios As New StringBuilder
        ' This single info instance is reused for every insert below. Its fields are overwritten
        ' on each pass, so no value from a previous plan survives into the next row.
        Dim repPlanoIndexadorInfo As New PlanoIndexadorInfo
        Try
            ' The current plans are read before the delete so their original parameters can still
            ' be written to the log.
            repPlanoIndexador = gerVendas.ConsultarPlanoIdxVenda(dtoRenegociacao.Empresa, dtoRenegociacao.Obra, dtoRenegociacao.NumeroVenda)
            ' EOF right after the query means the sale had no plans. In that case the "original"
            ' header and its text are skipped.
            If Not repPlanoIndexador.DefaultView.EOF Then
                comentarios.Append("*** Parâmetros originais do(s) Plano(s) indexador(es) ***" & vbCrLf)
                comentarios.Append(RetornaComentarioPlanoIndexador(repPlanoIndexador.DefaultView))
            End If
            ' All plans of the sale are deleted before inserting, so the stored set ends up
            ' exactly equal to dtoRenegociacao.PlanosIndexadores. An empty list leaves the sale
            ' with no plans.
            gerVendas.ExcluirPlanoIndexador(dtoRenegociacao.Empresa, dtoRenegociacao.Obra, dtoRenegociacao.NumeroVenda)
            For Each item In dtoRenegociacao.PlanosIndexadores
                repPlanoIndexadorInfo.Empresa_pidx = dtoRenegociacao.Empresa
                repPlanoIndexadorInfo.ObraVen_pidx = dtoRenegociacao.Obra
                repPlanoIndexadorInfo.NumVen_pidx = dtoRenegociacao.NumeroVenda
                repPlanoIndexadorInfo.Data_pidx = item.Data
                repPlanoIndexadorInfo.IdxReaj_pidx = item.IndiceReajuste
                repPlanoIndexadorInfo.GrupoIdx_pidx = item.Grupo

                ' The inserts go through the object returned by the earlier query, not through the
                ' instance created at the declaration.
                repPlanoIndexador.Insert(repPlanoIndexadorInfo)
            Next
            ' The plans are queried again after the inserts, so the "new" section reflects what
            ' was actually stored rather than the DTO values.
            repPlanoIndexador = gerVendas.ConsultarPlanoIdxVenda(dtoRenegociacao.Empresa, dtoRenegociacao.Obra, dtoRenegociacao.NumeroVenda)
            If Not repPlanoIndexador.DefaultView.EOF Then
                comentarios.Append("*** Novos parâmetros do(s) Plano(s) indexador(es) ***" & vbCrLf)
                comentarios.Append(RetornaComentarioPlanoIndexador(repPlanoIndexador.DefaultView))
            End If
            ' With one old plan and two new plans, the text holds the original header with one
            ' plan's description, then the new header with two. When the sale has no plans before
            ' or after, the result is an empty string.
            Return comentarios.ToString
        Catch ex As Exception
            Throw
        End Try
    End Function

#End Region


End Class

End Namespace
