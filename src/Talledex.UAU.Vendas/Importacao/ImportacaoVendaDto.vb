' These routines normalise the text fields of the objects read in a sale import: bank slips,
' sales, instalments, commission controls and sale taxes. Each routine edits only the object
' passed to it, field by field, and the routines share no state. Every block follows the same
' shape. A field that is Nothing or blank is skipped, and some fields also need their Specified
' flag. Otherwise the value is trimmed and then either passed through TrocarCaracteresEspeciais,
' passed through TrocarCaracteresEspeciaisDoTexto with a numeric mode, or only trimmed or
' upper-cased. ProcurarNomeTabela is separate: it checks a sheet's column headers against the
' layout registered under a reference in DicionarioDePlanilhasDeImportacaoDeVendas.
Imports Talledex.UAU.Comp
Imports Talledex.UAU.Helpers.Extensoes
Imports Talledex.UAU.Vendas.DTOs
Imports Talledex.UAU.Vendas.ObjetosDeNegocio.Venda
Imports Talledex.UAU.Vendas.ObjetosDeNegocio.Boleto

Namespace Importacao
Partial Public Class ImportacaoVenda

    ''' <summary>
    ''' Trims the bank slip's text fields and replaces special characters before saving. Most fields
    ''' are only touched when their Specified flag is set. Empty or whitespace-only values are left
    ''' exactly as they came, not trimmed to an empty string.
    ''' </summary>
    Private Sub TratarCamposTextoBoleto(ByRef boleto As Boleto)

        ' The first two tests group as (IsNot Nothing AndAlso Specified), then the plain And
        ' evaluates IsNullOrWhiteSpace even for a Nothing field. That is harmless because
        ' IsNullOrWhiteSpace accepts Nothing. All the blocks below share this shape.
        If boleto.DataGeracao IsNot Nothing AndAlso boleto.DataGeracaoSpecified _
            And Not String.IsNullOrWhiteSpace(boleto.DataGeracao) Then

            ' DataGeracao is only trimmed; its characters are not replaced, unlike most other slip
            ' fields.
            boleto.DataGeracao = boleto.DataGeracao.Trim
        End If
        ' The value is trimmed before it reaches the replacement routine, and the result is not
        ' trimmed again. For " Pay at branch " the routine receives "Pay at branch", and whatever
        ' it returns is stored as is.
        If boleto.MensagemLocalPagamento IsNot Nothing AndAlso boleto.MensagemLocalPagamentoSpecified _
            And Not String.IsNullOrWhiteSpace(boleto.MensagemLocalPagamento) Then

            boleto.MensagemLocalPagamento = MetodosGerais.TrocarCaracteresEspeciais(boleto.MensagemLocalPagamento.Trim)
        End If

        ' The Specified flag gates the whole block. With NumeroDocumentoSpecified False and a
        ' value of " 123 ", the field keeps its spaces and is not replaced.
        If boleto.NumeroDocumento IsNot Nothing AndAlso boleto.NumeroDocumentoSpecified _
            And Not String.IsNullOrWhiteSpace(boleto.NumeroDocumento) Then

            boleto.NumeroDocumento = MetodosGerais.TrocarCaracteresEspeciais(boleto.NumeroDocumento.Trim)
        End If

        ' Aceite follows the flagged pattern: trim first, then character replacement, and only
        ' when AceiteSpecified is True.
        If boleto.Aceite IsNot Nothing AndAlso boleto.AceiteSpecified _
            And Not String.IsNullOrWhiteSpace(boleto.Aceite) Then

            boleto.Aceite = MetodosGerais.TrocarCaracteresEspeciais(boleto.Aceite.Trim)
        End If

        If boleto.EspecieDaMoeda IsNot Nothing AndAlso boleto.EspecieDaMoedaSpecified _
            And Not String.IsNullOrWhiteSpace(boleto.EspecieDaMoeda) Then

            boleto.EspecieDaMoeda = MetodosGerais.TrocarCaracteresEspeciais(boleto.EspecieDaMoeda.Trim)
        End If

        If boleto.Carteira IsNot Nothing AndAlso boleto.CarteiraSpecified _
            And Not String.IsNullOrWhiteSpace(boleto.Carteira) Then

            boleto.Carteira = MetodosGerais.TrocarCaracteresEspeciais(boleto.Carteira.Trim)
        End If

        If boleto.EspecieDoDocumento IsNot Nothing AndAlso boleto.EspecieDoDocumentoSpecified _
            And Not String.IsNullOrWhiteSpace(boleto.EspecieDoDocumento) Then

            boleto.EspecieDoDocumento = MetodosGerais.TrocarCaracteresEspeciais(boleto.EspecieDoDocumento.Trim)
        End If

        ' The check and the assignment both use the same property, so a field is never cleaned
        ' from another field's value. Each block can be moved or removed without affecting the
        ' others.
        If boleto.AgenciaCodigoCedenteNoBanco IsNot Nothing AndAlso boleto.AgenciaCodigoCedenteNoBancoSpecified _
            And Not String.IsNullOrWhiteSpace(boleto.AgenciaCodigoCedenteNoBanco) Then

            boleto.AgenciaCodigoCedenteNoBanco = MetodosGerais.TrocarCaracteresEspeciais(boleto.AgenciaCodigoCedenteNoBanco.Trim)
        End If

        If boleto.NossoNumero IsNot Nothing AndAlso boleto.NossoNumeroSpecified _
            And Not String.IsNullOrWhiteSpace(boleto.NossoNumero) Then

            boleto.NossoNumero = MetodosGerais.TrocarCaracteresEspeciais(boleto.NossoNumero.Trim)
        End If

        If boleto.Instrucao IsNot Nothing AndAlso boleto.InstrucaoSpecified _
            And Not String.IsNullOrWhiteSpace(boleto.Instrucao) Then

            boleto.Instrucao = MetodosGerais.TrocarCaracteresEspeciais(boleto.Instrucao.Trim)
        End If

        If boleto.InstrucaoParaImpressaoUAU IsNot Nothing AndAlso boleto.InstrucaoParaImpressaoUAUSpecified _
            And Not String.IsNullOrWhiteSpace(boleto.InstrucaoParaImpressaoUAU) Then

            boleto.InstrucaoParaImpressaoUAU = MetodosGerais.TrocarCaracteresEspeciais(boleto.InstrucaoParaImpressaoUAU.Trim)
        End If

        If boleto.CampoLivre IsNot Nothing AndAlso boleto.CampoLivreSpecified _
            And Not String.IsNullOrWhiteSpace(boleto.CampoLivre) Then

            boleto.CampoLivre = MetodosGerais.TrocarCaracteresEspeciais(boleto.CampoLivre.Trim)
        End If

        If boleto.UsoDoBanco IsNot Nothing AndAlso boleto.UsoDoBancoSpecified _
            And Not String.IsNullOrWhiteSpace(boleto.UsoDoBanco) Then

            boleto.UsoDoBanco = MetodosGerais.TrocarCaracteresEspeciais(boleto.UsoDoBanco.Trim)
        End If

        ' The client's document number on the slip goes through TrocarCaracteresEspeciais. The
        ' seller's document on the sale uses TrocarCaracteresEspeciaisDoTexto with 4, and the
        ' person's document on a commission uses 0. Changing one of these leaves the other two as
        ' they are.
        If boleto.CpfCnpjCliente IsNot Nothing AndAlso boleto.CpfCnpjClienteSpecified _
            And Not String.IsNullOrWhiteSpace(boleto.CpfCnpjCliente) Then

            boleto.CpfCnpjCliente = MetodosGerais.TrocarCaracteresEspeciais(boleto.CpfCnpjCliente.Trim)
        End If

        ' ContaBanco, Agencia, Convenio and CGC have no Specified test, so any non-blank value is
        ' cleaned whether or not it was flagged as present.
        If boleto.ContaBanco IsNot Nothing _
            And Not String.IsNullOrWhiteSpace(boleto.ContaBanco) Then

            ' Because ContaBanco has no flag test, a value is rewritten in place even when the
            ' object does not mark it as specified.
            boleto.ContaBanco = MetodosGerais.TrocarCaracteresEspeciais(boleto.ContaBanco.Trim)
        End If

        ' LinhaDigitavel returns to the flagged pattern, between the unflagged ContaBanco and the
        ' unflagged Agencia, Convenio and CGC blocks below. The order of blocks has no effect on
        ' the result.
        If boleto.LinhaDigitavel IsNot Nothing AndAlso boleto.LinhaDigitavelSpecified _
            And Not String.IsNullOrWhiteSpace(boleto.LinhaDigitavel) Then

            boleto.LinhaDigitavel = MetodosGerais.TrocarCaracteresEspeciais(boleto.LinhaDigitavel.Trim)
        End If

        ' DataAlteracao goes through character replacement, while DataGeracao above only gets
        ' Trim. A change to how slip dates are cleaned has to be made in both blocks separately.
        If boleto.DataAlteracao IsNot Nothing AndAlso boleto.DataAlteracaoSpecified _
            And Not String.IsNullOrWhiteSpace(boleto.DataAlteracao) Then

            boleto.DataAlteracao = MetodosGerais.TrocarCaracteresEspeciais(boleto.DataAlteracao.Trim)
        End If

        If boleto.NomeCedenteDaRemessa IsNot Nothing AndAlso boleto.NomeCedenteDaRemessaSpecified _
            And Not String.IsNullOrWhiteSpace(boleto.NomeCedenteDaRemessa) Then

            ' Like DataGeracao, NomeCedenteDaRemessa is only trimmed and keeps its special
            ' characters.
            boleto.NomeCedenteDaRemessa = boleto.NomeCedenteDaRemessa.Trim
        End If

        ' Agencia, Convenio and CGC follow the same unflagged rule as ContaBanco: a non-blank
        ' value is always trimmed and replaced.
        If boleto.Agencia IsNot Nothing _
            And Not String.IsNullOrWhiteSpace(boleto.Agencia) Then

            boleto.Agencia = MetodosGerais.TrocarCaracteresEspeciais(boleto.Agencia.Trim)
        End If

        If boleto.Convenio IsNot Nothing _
            And Not String.IsNullOrWhiteSpace(boleto.Convenio) Then

            boleto.Convenio = MetodosGerais.TrocarCaracteresEspeciais(boleto.Convenio.Trim)
        End If

        ' CGC is the last slip field handled. Any string property of the slip not listed in this
        ' routine reaches the caller exactly as it arrived.
        If boleto.CGC IsNot Nothing _
            And Not String.IsNullOrWhiteSpace(boleto.CGC) Then

            boleto.CGC = MetodosGerais.TrocarCaracteresEspeciais(boleto.CGC.Trim)
        End If
    End Sub

    ''' <summary>
    ''' Cleans the sale's text fields with TrocarCaracteresEspeciaisDoTexto and mode 4. The
    ''' exception is Usuario, which goes through TrocarCaracteresEspeciais. As for slips, blank
    ''' values are left untouched.
    ''' </summary>
    Private Sub TratarCamposTextoVenda(ByRef venda As Venda)

        If venda.Obra IsNot Nothing _
          And Not String.IsNullOrWhiteSpace(venda.Obra) Then

            ' Obra is trimmed, then upper-cased, then its characters are replaced. The replacement
            ' therefore sees the upper-case text, e.g. " ab1 " becomes "AB1" before replacement.
            venda.Obra = Comp.MetodosGerais.TrocarCaracteresEspeciaisDoTexto(venda.Obra.Trim.CustomToUpper, 4)
        End If

        ' CpfCnpjVendedor is the only field in this block set that also requires its Specified
        ' flag, apart from the Fianca, Apolice, Historico, Baixa and RET fields. Obra, Usuario,
        ' the CapProvisao fields, NomeSeguroIncendio and ContratoCaixaEconomicaFederal are cleaned
        ' whenever non-blank.
        If venda.CpfCnpjVendedor IsNot Nothing AndAlso venda.CpfCnpjVendedorSpecified _
            And Not String.IsNullOrWhiteSpace(venda.CpfCnpjVendedor) Then

            ' The seller's document is trimmed but not upper-cased, unlike Obra, so any letters in
            ' it keep their case when handed to the mode-4 routine.
            venda.CpfCnpjVendedor = Comp.MetodosGerais.TrocarCaracteresEspeciaisDoTexto(venda.CpfCnpjVendedor.Trim, 4)
        End If

        If venda.Usuario IsNot Nothing _
            And Not String.IsNullOrWhiteSpace(venda.Usuario) Then

            ' User names use TrocarCaracteresEspeciais rather than the mode-based routine. The
            ' same split appears in the instalment and commission blocks.
            venda.Usuario = MetodosGerais.TrocarCaracteresEspeciais(venda.Usuario.Trim)
        End If

        ' CapProvisaoCurto and CapProvisaoLongo are cleaned whenever non-blank. Their Baixa
        ' counterparts further down need their own Specified flags, and that difference is kept
        ' per field.
        If venda.CapProvisaoCurto IsNot Nothing _
            And Not String.IsNullOrWhiteSpace(venda.CapProvisaoCurto) Then

            venda.CapProvisaoCurto = Comp.MetodosGerais.TrocarCaracteresEspeciaisDoTexto(venda.CapProvisaoCurto.Trim, 4)
        End If

        If venda.CapProvisaoLongo IsNot Nothing _
            And Not String.IsNullOrWhiteSpace(venda.CapProvisaoLongo) Then

            venda.CapProvisaoLongo = Comp.MetodosGerais.TrocarCaracteresEspeciaisDoTexto(venda.CapProvisaoLongo.Trim, 4)
        End If

        ' Each of the three DadosDaFianca fields is tested against its own flag. Setting
        ' DadosDaFianca1Specified has no effect on DadosDaFianca2 or DadosDaFianca3.
        If venda.DadosDaFianca1 IsNot Nothing AndAlso venda.DadosDaFianca1Specified _
            And Not String.IsNullOrWhiteSpace(venda.DadosDaFianca1) Then

            venda.DadosDaFianca1 = Comp.MetodosGerais.TrocarCaracteresEspeciaisDoTexto(venda.DadosDaFianca1.Trim, 4)
        End If

        If venda.DadosDaFianca2 IsNot Nothing AndAlso venda.DadosDaFianca2Specified _
            And Not String.IsNullOrWhiteSpace(venda.DadosDaFianca2) Then

            venda.DadosDaFianca2 = Comp.MetodosGerais.TrocarCaracteresEspeciaisDoTexto(venda.DadosDaFianca2.Trim, 4)
        End If

        If venda.DadosDaFianca3 IsNot Nothing AndAlso venda.DadosDaFianca3Specified _
            And Not String.IsNullOrWhiteSpace(venda.DadosDaFianca3) Then

            venda.DadosDaFianca3 = Comp.MetodosGerais.TrocarCaracteresEspeciaisDoTexto(venda.DadosDaFianca3.Trim, 4)
        End If

        ' NomeSeguroIncendio has no flag test, while ApoliceSeguroIncendio below has one. A
        ' blank-free insurer name is therefore cleaned even when the policy number is skipped.
        If venda.NomeSeguroIncendio IsNot Nothing _
            And Not String.IsNullOrWhiteSpace(venda.NomeSeguroIncendio) Then

            venda.NomeSeguroIncendio = Comp.MetodosGerais.TrocarCaracteresEspeciaisDoTexto(venda.NomeSeguroIncendio.Trim, 4)
        End If

        If venda.ApoliceSeguroIncendio IsNot Nothing AndAlso venda.ApoliceSeguroIncendioSpecified _
            And Not String.IsNullOrWhiteSpace(venda.ApoliceSeguroIncendio) Then

            venda.ApoliceSeguroIncendio = Comp.MetodosGerais.TrocarCaracteresEspeciaisDoTexto(venda.ApoliceSeguroIncendio.Trim, 4)
        End If

        ' The three HistoricoLancamentoContabil fields all pass mode 4 and each needs its own
        ' Specified flag. Their trimmed text is not upper-cased.
        If venda.HistoricoLancamentoContabilVenda IsNot Nothing AndAlso venda.HistoricoLancamentoContabilVendaSpecified _
            And Not String.IsNullOrWhiteSpace(venda.HistoricoLancamentoContabilVenda) Then

            venda.HistoricoLancamentoContabilVenda = Comp.MetodosGerais.TrocarCaracteresEspeciaisDoTexto(venda.HistoricoLancamentoContabilVenda.Trim, 4)
        End If

        If venda.HistoricoLancamentoContabilParcela IsNot Nothing AndAlso venda.HistoricoLancamentoContabilParcelaSpecified _
            And Not String.IsNullOrWhiteSpace(venda.HistoricoLancamentoContabilParcela) Then

            venda.HistoricoLancamentoContabilParcela = Comp.MetodosGerais.TrocarCaracteresEspeciaisDoTexto(venda.HistoricoLancamentoContabilParcela.Trim, 4)
        End If

        If venda.HistoricoLancamentoContabilJurosCorrecao IsNot Nothing AndAlso venda.HistoricoLancamentoContabilJurosCorrecaoSpecified _
            And Not String.IsNullOrWhiteSpace(venda.HistoricoLancamentoContabilJurosCorrecao) Then

            venda.HistoricoLancamentoContabilJurosCorrecao = Comp.MetodosGerais.TrocarCaracteresEspeciaisDoTexto(venda.HistoricoLancamentoContabilJurosCorrecao.Trim, 4)
        End If

        ' ContratoCaixaEconomicaFederal is unflagged, so any non-blank value is trimmed and passed
        ' to the mode-4 routine.
        If venda.ContratoCaixaEconomicaFederal IsNot Nothing _
            And Not String.IsNullOrWhiteSpace(venda.ContratoCaixaEconomicaFederal) Then

            venda.ContratoCaixaEconomicaFederal = Comp.MetodosGerais.TrocarCaracteresEspeciaisDoTexto(venda.ContratoCaixaEconomicaFederal.Trim, 4)
        End If

        ' From here on, every sale field requires its Specified flag. A value present while its
        ' flag is False is left untouched, surrounding spaces included.
        If venda.CapProvisaoCurtoBaixa IsNot Nothing AndAlso venda.CapProvisaoCurtoBaixaSpecified _
            And Not String.IsNullOrWhiteSpace(venda.CapProvisaoCurtoBaixa) Then

            venda.CapProvisaoCurtoBaixa = Comp.MetodosGerais.TrocarCaracteresEspeciaisDoTexto(venda.CapProvisaoCurtoBaixa.Trim, 4)
        End If

        If venda.CapProvisaoLongoBaixa IsNot Nothing AndAlso venda.CapProvisaoLongoBaixaSpecified _
            And Not String.IsNullOrWhiteSpace(venda.CapProvisaoLongoBaixa) Then

            venda.CapProvisaoLongoBaixa = Comp.MetodosGerais.TrocarCaracteresEspeciaisDoTexto(venda.CapProvisaoLongoBaixa.Trim, 4)
        End If

        If venda.HistoricoLancamentoBaixaProvisao IsNot Nothing AndAlso venda.HistoricoLancamentoBaixaProvisaoSpecified _
            And Not String.IsNullOrWhiteSpace(venda.HistoricoLancamentoBaixaProvisao) Then

            venda.HistoricoLancamentoBaixaProvisao = Comp.MetodosGerais.TrocarCaracteresEspeciaisDoTexto(venda.HistoricoLancamentoBaixaProvisao.Trim, 4)
        End If

        ' The flag is written TributacaoRetSpecified while the field is TributacaoRET. Visual
        ' Basic identifiers are case-insensitive, so the casing does not change which member is
        ' read.
        If venda.TributacaoRET IsNot Nothing AndAlso venda.TributacaoRetSpecified _
            And Not String.IsNullOrWhiteSpace(venda.TributacaoRET) Then

            venda.TributacaoRET = Comp.MetodosGerais.TrocarCaracteresEspeciaisDoTexto(venda.TributacaoRET.Trim, 4)
        End If
    End Sub

    ''' <summary>
    ''' Cleans instalment text fields. Only ObservacaoCusta, UsuarioRecebeu and UsuarioCedeuDesconto
    ''' depend on a Specified flag; the rest are cleaned whenever non-blank.
    ''' </summary>
    Private Sub TratarCamposTextoParcela(ByRef parcela As Parcela)

        ' TipoParcela is upper-cased before it is trimmed, the reverse of the
        ' Trim-then-CustomToUpper order used for FrequenciaVencimento, IndiceReajuste and Obra.
        If parcela.TipoParcela IsNot Nothing _
            And Not String.IsNullOrWhiteSpace(parcela.TipoParcela) Then

            ' TipoParcela is upper-cased and trimmed but gets no character replacement, so any
            ' special characters it holds are kept.
            parcela.TipoParcela = parcela.TipoParcela.CustomToUpper().Trim()
        End If

        If parcela.FrequenciaVencimento IsNot Nothing _
           And Not String.IsNullOrWhiteSpace(parcela.FrequenciaVencimento) Then

            ' FrequenciaVencimento and IndiceReajuste are upper-cased before replacement, the same
            ' order as Obra.
            parcela.FrequenciaVencimento = Comp.MetodosGerais.TrocarCaracteresEspeciaisDoTexto(parcela.FrequenciaVencimento.Trim.CustomToUpper, 4)
        End If

        If parcela.IndiceReajuste IsNot Nothing _
           And Not String.IsNullOrWhiteSpace(parcela.IndiceReajuste) Then

            ' IndiceReajuste passes 0 where the other instalment fields pass 4. Keep the value per
            ' field when editing these blocks.
            parcela.IndiceReajuste = Comp.MetodosGerais.TrocarCaracteresEspeciaisDoTexto(parcela.IndiceReajuste.Trim.CustomToUpper, 0)
        End If

        ' The Cap fields from here to CapTaxaBoleto share one rule: no flag test, Trim, then mode
        ' 4, with no upper-casing. For " 1.01 " the routine receives "1.01".
        If parcela.CapPrincipal IsNot Nothing _
           And Not String.IsNullOrWhiteSpace(parcela.CapPrincipal) Then

            parcela.CapPrincipal = Comp.MetodosGerais.TrocarCaracteresEspeciaisDoTexto(parcela.CapPrincipal.Trim, 4)
        End If

        If parcela.CapAcrescimo IsNot Nothing _
            And Not String.IsNullOrWhiteSpace(parcela.CapAcrescimo) Then

            parcela.CapAcrescimo = Comp.MetodosGerais.TrocarCaracteresEspeciaisDoTexto(parcela.CapAcrescimo.Trim, 4)
        End If

        If parcela.CapCorrecao IsNot Nothing _
            And Not String.IsNullOrWhiteSpace(parcela.CapCorrecao) Then

            parcela.CapCorrecao = Comp.MetodosGerais.TrocarCaracteresEspeciaisDoTexto(parcela.CapCorrecao.Trim, 4)
        End If

        If parcela.CapCorrecaoAtraso IsNot Nothing _
            And Not String.IsNullOrWhiteSpace(parcela.CapCorrecaoAtraso) Then

            parcela.CapCorrecaoAtraso = Comp.MetodosGerais.TrocarCaracteresEspeciaisDoTexto(parcela.CapCorrecaoAtraso.Trim, 4)
        End If

        If parcela.CapDesconto IsNot Nothing _
            And Not String.IsNullOrWhiteSpace(parcela.CapDesconto) Then

            parcela.CapDesconto = Comp.MetodosGerais.TrocarCaracteresEspeciaisDoTexto(parcela.CapDesconto.Trim, 4)
        End If

        If parcela.CapDescontoAntecipacao IsNot Nothing _
            And Not String.IsNullOrWhiteSpace(parcela.CapDescontoAntecipacao) Then

            parcela.CapDescontoAntecipacao = Comp.MetodosGerais.TrocarCaracteresEspeciaisDoTexto(parcela.CapDescontoAntecipacao.Trim, 4)
        End If

        If parcela.CapDescontoCondicional IsNot Nothing _
            And Not String.IsNullOrWhiteSpace(parcela.CapDescontoCondicional) Then

            parcela.CapDescontoCondicional = Comp.MetodosGerais.TrocarCaracteresEspeciaisDoTexto(parcela.CapDescontoCondicional.Trim, 4)
        End If

        If parcela.CapDescontoCusta IsNot Nothing _
            And Not String.IsNullOrWhiteSpace(parcela.CapDescontoCusta) Then

            parcela.CapDescontoCusta = Comp.MetodosGerais.TrocarCaracteresEspeciaisDoTexto(parcela.CapDescontoCusta.Trim, 4)
        End If

        If parcela.CapJuros IsNot Nothing _
            And Not String.IsNullOrWhiteSpace(parcela.CapJuros) Then

            parcela.CapJuros = Comp.MetodosGerais.TrocarCaracteresEspeciaisDoTexto(parcela.CapJuros.Trim, 4)
        End If

        If parcela.CapJurosAtraso IsNot Nothing _
            And Not String.IsNullOrWhiteSpace(parcela.CapJurosAtraso) Then

            parcela.CapJurosAtraso = Comp.MetodosGerais.TrocarCaracteresEspeciaisDoTexto(parcela.CapJurosAtraso.Trim, 4)
        End If

        If parcela.CapMulta IsNot Nothing _
            And Not String.IsNullOrWhiteSpace(parcela.CapMulta) Then

            parcela.CapMulta = Comp.MetodosGerais.TrocarCaracteresEspeciaisDoTexto(parcela.CapMulta.Trim, 4)
        End If

        If parcela.CapRepasse IsNot Nothing _
            And Not String.IsNullOrWhiteSpace(parcela.CapRepasse) Then

            parcela.CapRepasse = Comp.MetodosGerais.TrocarCaracteresEspeciaisDoTexto(parcela.CapRepasse.Trim, 4)
        End If

        ' CapTaxaBoleto closes the unflagged run. The three remaining instalment fields depend on
        ' their Specified flags.
        If parcela.CapTaxaBoleto IsNot Nothing _
            And Not String.IsNullOrWhiteSpace(parcela.CapTaxaBoleto) Then

            parcela.CapTaxaBoleto = Comp.MetodosGerais.TrocarCaracteresEspeciaisDoTexto(parcela.CapTaxaBoleto.Trim, 4)
        End If

        ' ObservacaoCusta uses mode 4 like the Cap fields, but it is skipped when
        ' ObservacaoCustaSpecified is False.
        If parcela.ObservacaoCusta IsNot Nothing AndAlso parcela.ObservacaoCustaSpecified _
             And Not String.IsNullOrWhiteSpace(parcela.ObservacaoCusta) Then

            parcela.ObservacaoCusta = Comp.MetodosGerais.TrocarCaracteresEspeciaisDoTexto(parcela.ObservacaoCusta.Trim, 4)
        End If

        ' The two user fields of an instalment use TrocarCaracteresEspeciais, the same routine
        ' used for the sale's Usuario, rather than the mode-based routine.
        If parcela.UsuarioRecebeu IsNot Nothing AndAlso parcela.UsuarioRecebeuSpecified _
            And Not String.IsNullOrWhiteSpace(parcela.UsuarioRecebeu) Then

            parcela.UsuarioRecebeu = MetodosGerais.TrocarCaracteresEspeciais(parcela.UsuarioRecebeu.Trim)
        End If

        If parcela.UsuarioCedeuDesconto IsNot Nothing AndAlso parcela.UsuarioCedeuDescontoSpecified _
            And Not String.IsNullOrWhiteSpace(parcela.UsuarioCedeuDesconto) Then

            parcela.UsuarioCedeuDesconto = MetodosGerais.TrocarCaracteresEspeciais(parcela.UsuarioCedeuDesconto.Trim)
        End If
    End Sub

    ''' <summary>
    ''' Cleans commission-control fields. The code fields (CodigoDoCargo, CpfCnpjDaPessoa,
    ''' ContaPagamento, TipoParcela) pass 0, ObservacoesCancelamento passes 4, and user names go
    ''' through TrocarCaracteresEspeciais. Only ObservacoesCancelamento and TipoParcela skip the
    ''' Specified test.
    ''' </summary>
    Private Sub TratarCamposTextoControlComiss(ByRef comissao As ControleDeComissaoDaVenda)

        ' CodigoDoCargo passes 0, like IndiceReajuste on instalments, and is cleaned only when its
        ' flag is set.
        If comissao.CodigoDoCargo IsNot Nothing AndAlso comissao.CodigoDoCargoSpecified _
                And Not String.IsNullOrWhiteSpace(comissao.CodigoDoCargo) Then

            comissao.CodigoDoCargo = Comp.MetodosGerais.TrocarCaracteresEspeciaisDoTexto(comissao.CodigoDoCargo.Trim, 0)
        End If

        If comissao.CpfCnpjDaPessoa IsNot Nothing AndAlso comissao.CpfCnpjDaPessoaSpecified _
            And Not String.IsNullOrWhiteSpace(comissao.CpfCnpjDaPessoa) Then

            comissao.CpfCnpjDaPessoa = Comp.MetodosGerais.TrocarCaracteresEspeciaisDoTexto(comissao.CpfCnpjDaPessoa.Trim, 0)
        End If

        ' The four commission user fields each need their own Specified flag and go through
        ' TrocarCaracteresEspeciais with the trimmed value.
        If comissao.UsuarioRealizouPagamento IsNot Nothing AndAlso comissao.UsuarioRealizouPagamentoSpecified _
            And Not String.IsNullOrWhiteSpace(comissao.UsuarioRealizouPagamento) Then

            comissao.UsuarioRealizouPagamento = Comp.MetodosGerais.TrocarCaracteresEspeciais(comissao.UsuarioRealizouPagamento.Trim)
        End If

        If comissao.UsuarioCancelouComissao IsNot Nothing AndAlso comissao.UsuarioCancelouComissaoSpecified _
            And Not String.IsNullOrWhiteSpace(comissao.UsuarioCancelouComissao) Then

            comissao.UsuarioCancelouComissao = Comp.MetodosGerais.TrocarCaracteresEspeciais(comissao.UsuarioCancelouComissao.Trim)
        End If

        ' ObservacoesCancelamento has no flag test, so a cancellation note is cleaned whenever it
        ' holds non-blank text.
        If comissao.ObservacoesCancelamento IsNot Nothing _
            And Not String.IsNullOrWhiteSpace(comissao.ObservacoesCancelamento) Then

            comissao.ObservacoesCancelamento = Comp.MetodosGerais.TrocarCaracteresEspeciaisDoTexto(comissao.ObservacoesCancelamento.Trim, 4)
        End If

        If comissao.UsuarioAcrescimo IsNot Nothing AndAlso comissao.UsuarioAcrescimoSpecified _
            And Not String.IsNullOrWhiteSpace(comissao.UsuarioAcrescimo) Then

            comissao.UsuarioAcrescimo = Comp.MetodosGerais.TrocarCaracteresEspeciais(comissao.UsuarioAcrescimo.Trim)
        End If

        If comissao.UsuarioDesconto IsNot Nothing AndAlso comissao.UsuarioDescontoSpecified _
            And Not String.IsNullOrWhiteSpace(comissao.UsuarioDesconto) Then

            comissao.UsuarioDesconto = Comp.MetodosGerais.TrocarCaracteresEspeciais(comissao.UsuarioDesconto.Trim)
        End If

        If comissao.UsuarioLiberacao IsNot Nothing AndAlso comissao.UsuarioLiberacaoSpecified _
            And Not String.IsNullOrWhiteSpace(comissao.UsuarioLiberacao) Then

            comissao.UsuarioLiberacao = Comp.MetodosGerais.TrocarCaracteresEspeciais(comissao.UsuarioLiberacao.Trim)
        End If

        ' ContaPagamento passes 0 and needs its flag. The slip's ContaBanco, by contrast, goes
        ' through TrocarCaracteresEspeciais with no flag test.
        If comissao.ContaPagamento IsNot Nothing AndAlso comissao.ContaPagamentoSpecified _
            And Not String.IsNullOrWhiteSpace(comissao.ContaPagamento) Then

            comissao.ContaPagamento = Comp.MetodosGerais.TrocarCaracteresEspeciaisDoTexto(comissao.ContaPagamento.Trim, 0)
        End If

        ' The commission TipoParcela passes 0 and is not upper-cased. The instalment field of the
        ' same name is upper-cased and trimmed but gets no replacement.
        If comissao.TipoParcela IsNot Nothing _
            And Not String.IsNullOrWhiteSpace(comissao.TipoParcela) Then

            comissao.TipoParcela = Comp.MetodosGerais.TrocarCaracteresEspeciaisDoTexto(comissao.TipoParcela.Trim, 0)
        End If
    End Sub

    ''' <summary>
    ''' Cleans sale tax fields with mode 4. None of them has a Specified test, so any non-blank
    ''' value is cleaned.
    ''' </summary>
    Private Sub TratarCamposTextoVendasImposto(ByRef imposto As ImpostoDaVenda)

        ' Codigo, CAP and HistoricoLancamentoContabil are each handled alone, so a blank Codigo
        ' does not stop CAP or the history from being cleaned.
        If imposto.Codigo IsNot Nothing _
            And Not String.IsNullOrWhiteSpace(imposto.Codigo) Then

            imposto.Codigo = Comp.MetodosGerais.TrocarCaracteresEspeciaisDoTexto(imposto.Codigo.Trim, 4)
        End If

        If imposto.CAP IsNot Nothing _
            And Not String.IsNullOrWhiteSpace(imposto.CAP) Then

            imposto.CAP = Comp.MetodosGerais.TrocarCaracteresEspeciaisDoTexto(imposto.CAP.Trim, 4)
        End If

        ' HistoricoLancamentoContabil is the last tax field handled. Other tax properties are not
        ' changed by this routine.
        If imposto.HistoricoLancamentoContabil IsNot Nothing _
            And Not String.IsNullOrWhiteSpace(imposto.HistoricoLancamentoContabil) Then

            imposto.HistoricoLancamentoContabil = Comp.MetodosGerais.TrocarCaracteresEspeciaisDoTexto(imposto.HistoricoLancamentoContabil.Trim, 4)
        End If
    End Sub


    ''' <summary>
    ''' Tells whether the given columns belong to the import sheet registered under referecia. An
    ''' unknown reference gives False without looking at the columns.
    ''' </summary>
    Private Function ProcurarNomeTabela(ByVal colunas As DataColumnCollection, referecia As String) As Boolean

        ' ContainsKey is checked first so that the indexer on the next lines is only reached for a
        ' registered reference.
        If DicionarioDePlanilhasDeImportacaoDeVendas.ContainsKey(referecia) = False Then Return False

        ' Both sides go through CustomToLower so that a header's letter case does not decide the
        ' match. The comparison in Contains is otherwise an exact string match.
        Dim nomeDasColunas As String() = colunas.Cast(Of DataColumn).Select(Function(c) c.ColumnName.CustomToLower).ToArray
        ' Only each entry's Value.NomeColunaExcel is used; the entry keys play no part in the
        ' match. Two entries with the same Excel name simply produce a repeated element, which
        ' does not change the result of Contains.
        Dim colunasAEncontrar As String() = DicionarioDePlanilhasDeImportacaoDeVendas(referecia).Select(Function(x) x.Value.NomeColunaExcel.CustomToLower).ToArray

        ' Every column of the sheet must be registered. With columns "Obra" and "Xyz" and only
        ' "obra" registered, the answer is False whatever the column order.
        For Each colunaAEncontrar As String In nomeDasColunas

            ' The check runs one way only. A registered column missing from the sheet does not
            ' fail it. With "obra" and "venda" registered and a sheet holding only "Obra", every
            ' sheet column is found and the function returns True.
            If colunasAEncontrar.Contains(colunaAEncontrar) = False Then

                ' The first unregistered header ends the search, so the remaining columns are not
                ' examined.
                Return False
            End If
        Next

        ' A sheet with no columns never enters the loop and gives False.
        Return nomeDasColunas.Length > 0

    End Function

End Class
End Namespace
