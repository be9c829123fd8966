/*
 * Turns one generic payment-slip description into a registration request for the bank, sends it,
 * and turns the HTTP reply into a result object. The constructor builds two request bodies from
 * the same IBoletoGenerico: the older BoletoItau and the newer BoletoItauV2, which is wrapped in a
 * BoletoItauV2Data envelope. At send time DadosAuth.UtilizaV2 picks the token flow, the header
 * set, the body, the endpoint and whether a client certificate is attached. It then saves the JSON
 * that was sent to a file. TraduzirRetorno reads a reply into the shared _retorno field and
 * derives the registration status from the HTTP code. Tokens live in the shared InfoAutenticacao
 * and in the per-slip DadosAuth, so ValidarTokenItau has to run before ObterRequest copies a token
 * into the headers.
 */
using Talledex.UAU.BoletoRegistroOnLine.Bancos.Caixa.ObjetoDeValor;
using Talledex.UAU.BoletoRegistroOnLine.Bancos.Itau.ObjetoDeValorV2;
using Talledex.UAU.BoletoRegistroOnLine.Bancos.Servicos;
using Talledex.UAU.BoletoRegistroOnLine.Bibliotecas;
using Talledex.UAU.BoletoRegistroOnLine.Registros.Interface;
using Talledex.UAU.BoletoRegistroOnLine.Retornos;
using Talledex.UAU.BoletoRegistroOnLine.Retornos.Interface;
using Newtonsoft.Json;
using Newtonsoft.Json.Converters;
using RestSharp;
using System;
using System.Collections.Generic;
using System.Diagnostics;
using System.Dynamic;
using System.IO;
using System.Linq;
using System.Net;
using System.Security.Cryptography.X509Certificates;
using System.Text;

namespace Talledex.UAU.BoletoRegistroOnLine.Bancos.Itau
{
    /// <summary>
    /// Builds both the older and the newer request body when constructed; DadosAuth.UtilizaV2
    /// decides at send time which one goes out, which token flow runs and which reply shape is
    /// parsed.
    /// </summary>
    public class ServicosItau : ServicoBoleto
    {
        /// <summary>
        /// Holds the result of the current send; EnviarBoleto replaces it with what EnviarJSON
        /// returns, and TraduzirRetorno writes its codes and messages into whichever instance is
        /// held here.
        /// </summary>
        private IRetorno _retorno;
        /// <summary>
        /// The single input both builders read from; EnviarBoleto also reads its DadosAuth, Arquivo
        /// and NossoNumero when sending and naming the saved file.
        /// </summary>
        private IBoletoGenerico boletoGenerico;

        /// <summary>
        /// Older request body, filled once by PreencherBoleto and returned unchanged by GetBoleto.
        /// </summary>
        private BoletoItau boleto;
        /// <summary>
        /// Newer request body, filled by PreencherBoletoV2; it is not sent on its own but through
        /// the dataV2 envelope.
        /// </summary>
        private BoletoItauV2 boletoV2;
        /// <summary>
        /// Envelope whose data property points at boletoV2; GetBoletoV2 returns this object, so it
        /// is what gets serialized for the newer API.
        /// </summary>
        private BoletoItauV2Data dataV2;

        public ServicosItau(IBoletoGenerico boletoGenerico)
        {
            // A fresh Retorno is in place from construction onward, so _retorno is never null even
            // before any send.
            _retorno = new Retorno();
            this.boletoGenerico = boletoGenerico;
            // Both builders run on every construction, so an input that fails parsing in either
            // one (int.Parse, bool.Parse) throws even when only the other version will be sent.
            PreencherBoleto();
            PreencherBoletoV2();
        }

        /// <summary>
        /// Copies the generic slip into the older body one field at a time; blocks and optional
        /// fields are marked with their ...Specified flags, which are set from whether the input
        /// has data for them. Money and percentages become zero-padded strings of 17 and 12
        /// characters.
        /// </summary>
        private void PreencherBoleto()
        {
            // Each of the three int.Parse calls throws on null or non-numeric text, e.g. "2"
            // becomes 2 but "" aborts construction.
            boleto = new BoletoItau()
            {
                tipo_ambiente = int.Parse(boletoGenerico.TipoAmbiente),
                tipo_registro = int.Parse(boletoGenerico.TipoRegistro),
                tipo_cobranca = int.Parse(boletoGenerico.TipoCobranca),
                tipo_produto = boletoGenerico.TipoProduto,
                subproduto = boletoGenerico.SubProduto
            };

            // The beneficiary block is always marked present, unlike the debit, guarantor and
            // divergent-payment blocks, which depend on their input.
            boleto.beneficiarioSpecified = true;
            boleto.beneficiario.cpf_cnpj_beneficiario = boletoGenerico.Beneficiario.CpfCnpj;
            boleto.beneficiario.agencia_beneficiario = boletoGenerico.Beneficiario.Agencia;
            // The account is widened to 7 characters, e.g. "12345" becomes "0012345"; the same
            // padding is used for the newer body's id_beneficiario.
            boleto.beneficiario.conta_beneficiario = boletoGenerico.Beneficiario.Conta.ToStringPadLeft(7, '0');
            boleto.beneficiario.digito_verificador_conta_beneficiario = boletoGenerico.Beneficiario.DigitoVerificadorConta;

            // The debit block is filled only when a debit agency is given; Debito itself must be
            // non-null for this check.
            if (!string.IsNullOrEmpty(boletoGenerico.Debito.Agencia))
            {
                boleto.debitoSpecified = true;
                boleto.debito.agencia_debito = string.IsNullOrEmpty(boletoGenerico.Debito.Agencia) ? "" : boletoGenerico.Debito.Agencia;
                boleto.debito.conta_debito = string.IsNullOrEmpty(boletoGenerico.Debito.Conta) ? "" : boletoGenerico.Debito.Conta;
                boleto.debito.digito_verificador_conta_debito = string.IsNullOrEmpty(boletoGenerico.Debito.DigitoVerificadorConta) ? "" : boletoGenerico.Debito.DigitoVerificadorConta;
            }

            boleto.identificador_titulo_empresa = boletoGenerico.IdentificadorTituloEmpresa;
            boleto.uso_banco = boletoGenerico.UsoBanco;
            boleto.titulo_aceite = boletoGenerico.TituloAceite;

            boleto.pagadorSpecified = true;
            boleto.pagador.cpf_cnpj_pagador = boletoGenerico.Pagador.CpfCnpj;
            boleto.pagador.nome_pagador = boletoGenerico.Pagador.Nome;
            boleto.pagador.logradouro_pagador = boletoGenerico.Pagador.Logradouro;
            boleto.pagador.bairro_pagador = boletoGenerico.Pagador.Bairro;
            boleto.pagador.cidade_pagador = boletoGenerico.Pagador.Cidade;
            boleto.pagador.uf_pagador = boletoGenerico.Pagador.Uf;
            boleto.pagador.cep_pagador = boletoGenerico.Pagador.Cep;

            // The email group is flagged only when at least one address exists, but the array is
            // built either way, empty when GrupoEmail has no entries; GrupoEmail must not be null.
            boleto.pagador.grupo_email_pagadorSpecified = boletoGenerico.Pagador.GrupoEmail.Count > 0;
            boleto.pagador.grupo_email_pagador = boletoGenerico.Pagador.GrupoEmail.Select(g => new Grupo_Email_Pagador
            {
                email_pagador = g.Email
            }).ToArray();

            // The payer's guarantor block is sent only when the document is non-empty, is not all
            // zeros (e.g. "00000000000" becomes "" after Replace) and has a non-blank name; Nome
            // must not be null here or Trim throws.
            if (!string.IsNullOrEmpty(boletoGenerico.SacadorAvalista.CpfCnpj) && boletoGenerico.SacadorAvalista.CpfCnpj.Replace("0", "") != string.Empty && !string.IsNullOrEmpty(boletoGenerico.SacadorAvalista.Nome.Trim()))
            {
                boleto.sacador_avalistaSpecified = true;
                boleto.sacador_avalista.cpf_cnpj_sacador_avalista = boletoGenerico.SacadorAvalista.CpfCnpj;
                boleto.sacador_avalista.nome_sacador_avalista = boletoGenerico.SacadorAvalista.Nome;
                boleto.sacador_avalista.logradouro_sacador_avalista = boletoGenerico.SacadorAvalista.Logradouro;
                boleto.sacador_avalista.bairro_sacador_avalista = boletoGenerico.SacadorAvalista.Bairro;
                boleto.sacador_avalista.cidade_sacador_avalista = boletoGenerico.SacadorAvalista.Cidade;
                boleto.sacador_avalista.uf_sacador_avalista = boletoGenerico.SacadorAvalista.Uf;
                boleto.sacador_avalista.cep_sacador_avalista = boletoGenerico.SacadorAvalista.Cep;
            }

            boleto.tipo_carteira_titulo = boletoGenerico.TipoCarteiraTitulo;

            boleto.moedaSpecified = true;
            boleto.moeda.codigo_moeda_cnab = boletoGenerico.Moeda.CodigoCnab;
            boleto.moeda.quantidade_moeda = boletoGenerico.Moeda.Quantidade;

            // The bank's own number and its check digit are copied as given; no padding or check
            // is done here.
            boleto.nosso_numero = boletoGenerico.NossoNumero;
            boleto.digito_verificador_nosso_numero = boletoGenerico.DigitoVerificadorNossoNumero;
            boleto.codigo_barras = boletoGenerico.CodigoBarras;
            boleto.data_vencimento = boletoGenerico.DataVencimento.ToString();
            // Money goes as a zero-padded 17-character string; ToStringPadLeft is assumed to pad
            // the value's text on the left with '0' up to that width.
            boleto.valor_cobrado = boletoGenerico.ValorCobrado.ToStringPadLeft(17, '0');
            boleto.seu_numero = boletoGenerico.SeuNumero;
            boleto.especie = boletoGenerico.Especie;
            boleto.data_emissao = boletoGenerico.DataEmissao.ToString();
            boleto.data_limite_pagamento = boletoGenerico.DataLimitePagamento.ToString();
            // TipoPagamento must be numeric text, like the type fields at the top; otherwise
            // int.Parse throws during construction.
            boleto.tipo_pagamento = int.Parse(boletoGenerico.TipoPagamento);
            boleto.indicador_pagamento_parcial = boletoGenerico.IndicadorPagamentoParcial;
            boleto.quantidade_pagamento_parcial = boletoGenerico.QuantidadePagamentoParcial;
            boleto.quantidade_parcelas = boletoGenerico.QuantidadeParcelas;
            // The parcel count is copied always but flagged only when positive, so 0 leaves it
            // unmarked.
            boleto.quantidade_parcelasSpecified = boletoGenerico.QuantidadeParcelas > 0;

            // Fills up to three numbered instruction slots from the list in order; each code is
            // widened to two characters, e.g. "9" becomes "09", and a null InstrucaoCobranca
            // throws on PadLeft.
            if (boletoGenerico.InstrucoesCobranca.Count > 0)
            {
                boleto.instrucao_cobranca_1 = boletoGenerico.InstrucoesCobranca[0].InstrucaoCobranca.PadLeft(2, '0');
                boleto.quantidade_dias_1 = boletoGenerico.InstrucoesCobranca[0].QuantidadeDias;
                boleto.data_instrucao_1 = boletoGenerico.InstrucoesCobranca[0].DataInstrucao.ToString();
                if (boletoGenerico.InstrucoesCobranca.Count > 1)
                {
                    boleto.instrucao_cobranca_2 = boletoGenerico.InstrucoesCobranca[1].InstrucaoCobranca.PadLeft(2, '0');
                    boleto.quantidade_dias_2 = boletoGenerico.InstrucoesCobranca[1].QuantidadeDias;
                    boleto.data_instrucao_2 = boletoGenerico.InstrucoesCobranca[1].DataInstrucao.ToString();
                    if (boletoGenerico.InstrucoesCobranca.Count > 2)
                    {
                        boleto.instrucao_cobranca_3 = boletoGenerico.InstrucoesCobranca[2].InstrucaoCobranca.PadLeft(2, '0');
                        boleto.quantidade_dias_3 = boletoGenerico.InstrucoesCobranca[2].QuantidadeDias;
                        boleto.data_instrucao_3 = boletoGenerico.InstrucoesCobranca[2].DataInstrucao.ToString();
                    }
                }
            }
            // Runs after the three instruction slots are filled, so it sees the copied values;
            // only the first three entries of InstrucoesCobranca are ever used here.
            ConfigBoletoItau.ConfigurarInstrucaoCobranca(boleto);

            // The abatement is always written as a padded string, but only flagged when it is
            // above zero.
            boleto.valor_abatimento = boletoGenerico.ValorAbatimento.ToStringPadLeft(17, '0');
            boleto.valor_abatimentoSpecified = boletoGenerico.ValorAbatimento > 0;

            // The interest block is always marked present; its inner flags decide which fields
            // count.
            boleto.jurosSpecified = true;
            // With no interest amount the type is forced to 5, and the date, percentage and value
            // flags below are all keyed off 5, so a zero Valor turns the whole interest block off
            // whatever Tipo was given.
            boleto.juros.tipo_juros = boletoGenerico.Juros.Valor > 0 ? int.Parse(boletoGenerico.Juros.Tipo) : 5;
            boleto.juros.data_jurosSpecified = boleto.juros.tipo_juros != 5;
            // An unset date (DateTime.MinValue) is sent as an empty string, whatever the interest
            // type.
            boleto.juros.data_juros = boletoGenerico.Juros.Data == DateTime.MinValue ? string.Empty : boletoGenerico.Juros.Data.ToString();
            boleto.juros.percentual_jurosSpecified = boleto.juros.tipo_juros != 5;
            // Types 1, 5 and 6 carry no percentage, so percentual_juros stays at its default for
            // them.
            if (boleto.juros.tipo_juros != 1 && boleto.juros.tipo_juros != 5 && boleto.juros.tipo_juros != 6)
            {
                // For a type such as 2 with Percentual 1.5, the percentage becomes that value's
                // text padded with '0' to 12 characters.
                boleto.juros.percentual_juros = boletoGenerico.Juros.Percentual.ToStringPadLeft(12, '0');
            }
            boleto.juros.valor_jurosSpecified = boleto.juros.tipo_juros != 5;
            // The value is written even for type 5; only valor_jurosSpecified tells whether it
            // applies.
            boleto.juros.valor_juros = boletoGenerico.Juros.Valor.ToStringPadLeft(17, '0');

            boleto.multaSpecified = true;
            // An empty fine type falls back to 3, and 3 switches off the date, percentage and
            // value flags below.
            boleto.multa.tipo_multa = int.Parse(string.IsNullOrEmpty(boletoGenerico.Multa.Tipo) ? "3" : boletoGenerico.Multa.Tipo);
            boleto.multa.data_multaSpecified = boleto.multa.tipo_multa != 3;
            // The date is blanked both for type 3 and for an unset date (DateTime.MinValue), so a
            // fine with no date is sent with an empty string instead of the minimum date.
            boleto.multa.data_multa = string.IsNullOrEmpty(boletoGenerico.Multa.Tipo) || boletoGenerico.Multa.Tipo == "3" || boletoGenerico.Multa.Data == DateTime.MinValue ? "" : boletoGenerico.Multa.Data.ToString();
            boleto.multa.percentual_multaSpecified = boleto.multa.tipo_multa != 3;
            // Type 1 carries no percentage, so percentual_multa is left at its default.
            if (boleto.multa.tipo_multa != 1)
            {
                boleto.multa.percentual_multa = boletoGenerico.Multa.Percentual.ToStringPadLeft(12, '0');
            }
            boleto.multa.valor_multaSpecified = boleto.multa.tipo_multa != 3;
            // The fine value is always filled and padded to 17 characters; only
            // valor_multaSpecified says whether it applies.
            boleto.multa.valor_multa = boletoGenerico.Multa.Valor.ToStringPadLeft(17, '0');

            // Each discount group becomes one entry; its date, value and percentage are flagged
            // unless that group's own Tipo is "0", so a type "0" group is sent with its type only.
            boleto.grupo_descontoSpecified = boletoGenerico.GruposDescontos.Count > 0;
            boleto.grupo_desconto.AddRange(boletoGenerico.GruposDescontos.Select(g => new Grupo_Desconto
            {
                tipo_desconto = g.Tipo,
                data_desconto = g.Data.ToString(),
                data_descontoSpecified = g.Tipo != "0",
                valor_desconto = g.Valor.ToStringPadLeft(17, '0'),
                valor_descontoSpecified = g.Tipo != "0",
                percentual_desconto = g.Percentual.ToStringPadLeft(12, '0'),
                percentual_descontoSpecified = g.Tipo != "0"
            }));

            // The divergent-payment block is sent only when an authorization type is given;
            // otherwise it stays unflagged and empty.
            if (!string.IsNullOrEmpty(boletoGenerico.RecebimentoDivergente.TipoAutorizacao))
            {
                boleto.recebimento_divergenteSpecified = true;
                boleto.recebimento_divergente.tipo_autorizacao_recebimento = boletoGenerico.RecebimentoDivergente.TipoAutorizacao;
                boleto.recebimento_divergente.tipo_valor_percentual_recebimento = boletoGenerico.RecebimentoDivergente.TipoValorPercentual;
                // Only "V" (value) or "P" (percentage) fill the limits; any other kind sends just
                // the authorization and kind fields.
                if (boletoGenerico.RecebimentoDivergente.TipoValorPercentual == "V" || boletoGenerico.RecebimentoDivergente.TipoValorPercentual == "P")
                {
                    // Both the value limits and the percentage limits are filled, but only the
                    // pair matching the kind is flagged: "V" marks the minimum and maximum values,
                    // "P" the minimum and maximum percentages.
                    boleto.recebimento_divergente.tipo_valor_percentual_recebimentoSpecified = true;
                    boleto.recebimento_divergente.valor_minimo_recebimento = boletoGenerico.RecebimentoDivergente.ValorMinimo.ToStringPadLeft(17, '0');
                    boleto.recebimento_divergente.valor_minimo_recebimentoSpecified = boletoGenerico.RecebimentoDivergente.TipoValorPercentual == "V";
                    boleto.recebimento_divergente.valor_maximo_recebimento = boletoGenerico.RecebimentoDivergente.ValorMaximo.ToStringPadLeft(17, '0');
                    boleto.recebimento_divergente.valor_maximo_recebimentoSpecified = boletoGenerico.RecebimentoDivergente.TipoValorPercentual == "V";
                    // The minimum percentage is filled from PercentualMinimo and the maximum from
                    // PercentualMaximo.
                    boleto.recebimento_divergente.percentual_minimo_recebimento = boletoGenerico.RecebimentoDivergente.PercentualMinimo.ToStringPadLeft(12, '0');
                    boleto.recebimento_divergente.percentual_minimo_recebimentoSpecified = boletoGenerico.RecebimentoDivergente.TipoValorPercentual == "P";
                    boleto.recebimento_divergente.percentual_maximo_recebimento = boletoGenerico.RecebimentoDivergente.PercentualMaximo.ToStringPadLeft(12, '0');
                    boleto.recebimento_divergente.percentual_maximo_recebimentoSpecified = boletoGenerico.RecebimentoDivergente.TipoValorPercentual == "P";
                }
            }

            // Credit-split groups are appended one per input group, each share padded to 17
            // characters; the block is flagged only when there is at least one group.
            boleto.grupo_rateioSpecified = boletoGenerico.GruposRateio.Count > 0;
            boleto.grupo_rateio.AddRange(boletoGenerico.GruposRateio.Select(g => new Grupo_Rateio
            {
                agencia_grupo_rateio = g.AgenciaGrupo,
                conta_grupo_rateio = g.ContaGrupo,
                digito_verificador_conta_grupo_rateio = g.DigitoVerificadorConta,
                tipo_rateio = g.TipoRateio,
                valor_percentual_rateio = g.ValorPercentualRateio.ToStringPadLeft(17, '0')
            }));
        }

        /// <summary>
        /// Builds the newer body from the same input, using the newer API's field names and codes.
        /// Fine, interest, instructions and discounts are narrowed to the few codes this API
        /// version is given here. Fixed values such as channel "API", instrument "boleto" and kind
        /// "a vista" are set for every slip.
        /// </summary>
        private void PreencherBoletoV2()
        {
            // Both objects are created new on every call, so a second call would not carry old
            // lists over.
            boletoV2 = new BoletoItauV2();
            dataV2 = new BoletoItauV2Data();

            // TipoAmbiente "1" sends the request as a validation only; any other value asks the
            // bank to actually register the slip.
            boletoV2.etapa_processo_boleto = boletoGenerico.TipoAmbiente == "1" ? "validacao" : "efetivacao";
            boletoV2.codigo_canal_operacao = "API";
            // The beneficiary id is agency + 7-digit account + check digit, e.g. agency "1500",
            // account "12345", digit "6" gives "150000123456".
            boletoV2.beneficiario.id_beneficiario = boletoGenerico.Beneficiario.Agencia + boletoGenerico.Beneficiario.Conta.ToStringPadLeft(7, '0') + boletoGenerico.Beneficiario.DigitoVerificadorConta;
            boletoV2.dado_boleto.descricao_instrumento_cobranca = "boleto";
            boletoV2.dado_boleto.tipo_boleto = "a vista";
            boletoV2.dado_boleto.codigo_carteira = boletoGenerico.TipoCarteiraTitulo;
            boletoV2.dado_boleto.codigo_especie = boletoGenerico.Especie;
            // Abatement and title value follow the same 17-character padding as in the older body.
            boletoV2.dado_boleto.valor_abatimento = boletoGenerico.ValorAbatimento.ToStringPadLeft(17, '0');
            boletoV2.dado_boleto.data_emissao = boletoGenerico.DataEmissao.ToString();
            // bool.Parse accepts only "True"/"False" (any case), so an indicator such as "S" or
            // "N" throws and aborts construction.
            boletoV2.dado_boleto.pagamento_parcial = bool.Parse(boletoGenerico.IndicadorPagamentoParcial);
            boletoV2.dado_boleto.valor_titulo = boletoGenerico.ValorCobrado.ToStringPadLeft(17, '0');

            // pagador
            boletoV2.dado_boleto.pagador.pessoa.nome_pessoa = boletoGenerico.Pagador.Nome;
            // Only TipoPessoa 1 is treated as an individual; every other value, including 0, is
            // sent as a company.
            if (boletoGenerico.Pagador.TipoPessoa == 1)
            {
                boletoV2.dado_boleto.pagador.pessoa.tipo_pessoa.codigo_tipo_pessoa = "F";
                // An individual's document goes into the CPF field and a company's into the CNPJ
                // field; the other field is left untouched.
                boletoV2.dado_boleto.pagador.pessoa.tipo_pessoa.numero_cadastro_pessoa_fisica = boletoGenerico.Pagador.CpfCnpj;
            }
            else
            {
                boletoV2.dado_boleto.pagador.pessoa.tipo_pessoa.codigo_tipo_pessoa = "J";
                boletoV2.dado_boleto.pagador.pessoa.tipo_pessoa.numero_cadastro_nacional_pessoa_juridica = boletoGenerico.Pagador.CpfCnpj;
            }

            // The payer's address is copied as given, with no padding or checks.
            boletoV2.dado_boleto.pagador.endereco.nome_logradouro = boletoGenerico.Pagador.Logradouro;
            boletoV2.dado_boleto.pagador.endereco.nome_bairro = boletoGenerico.Pagador.Bairro;
            boletoV2.dado_boleto.pagador.endereco.nome_cidade = boletoGenerico.Pagador.Cidade;
            boletoV2.dado_boleto.pagador.endereco.sigla_UF = boletoGenerico.Pagador.Uf;
            boletoV2.dado_boleto.pagador.endereco.numero_CEP = boletoGenerico.Pagador.Cep;
            // Fim pagador

            // Dados Boleto Individual
            var dadosIndividual = new ObjetoDeValorV2.Dados_individuais_boleto();
            // Exactly one individual-slip entry is built and added, which is why TraduzirRetorno
            // reads only index 0 of dados_individuais_boleto.
            dadosIndividual.numero_nosso_numero = boletoGenerico.NossoNumero;
            dadosIndividual.data_vencimento = boletoGenerico.DataVencimento.ToString();
            dadosIndividual.valor_titulo = boletoGenerico.ValorCobrado.ToStringPadLeft(17, '0');
            // IdentificadorTituloEmpresa, the company's own title id in the older body, goes into
            // texto_uso_beneficiario here.
            dadosIndividual.texto_uso_beneficiario = boletoGenerico.IdentificadorTituloEmpresa;
            dadosIndividual.texto_seu_numero = boletoGenerico.SeuNumero;
            dadosIndividual.data_limite_pagamento = boletoGenerico.DataLimitePagamento.ToString();
            // The payer receipt messages are attached to the individual slip here and added again
            // at the dado_boleto level further down.
            dadosIndividual.mensagens_cobrancaSpecified = boletoGenerico.ReciboPagador.Count > 0;

            foreach (var item in boletoGenerico.ReciboPagador)
            {
                var mensagemCobranca = new ObjetoDeValorV2.Mensagens_cobranca();
                mensagemCobranca.mensagem = item.Mensagem;
                dadosIndividual.mensagens_cobranca.Add(mensagemCobranca);
            }

            boletoV2.dado_boleto.dados_individuais_boleto.Add(dadosIndividual);
            // Fim Dados Boleto Individual

            // Multa Juros
            if (boletoGenerico.Multa.Tipo == "1" && boletoGenerico.Multa.Valor > 0)
            {
                boletoV2.dado_boleto.multa.codigo_tipo_multa = "01";
                // An unset fine date is left out instead of being sent as the minimum date.
                if (boletoGenerico.Multa.Data != DateTime.MinValue)
                {
                    boletoV2.dado_boleto.multa.data_multa = boletoGenerico.Multa.Data.ToString();
                }
                boletoV2.dado_boleto.multa.valor_multa = boletoGenerico.Multa.Valor.ToStringPadLeft(17, '0');
            }
            else
            {
                boletoV2.dado_boleto.multa.codigo_tipo_multa = "03";
            }

            // Only interest type "1" with a positive value is sent, as code "93"; anything else
            // becomes "05" with no date or value.
            if (boletoGenerico.Juros.Tipo == "1" && boletoGenerico.Juros.Valor > 0)
            {
                boletoV2.dado_boleto.juros.codigo_tipo_juros = "93";
                // An unset interest date is left out in the same way as the fine date.
                if (boletoGenerico.Juros.Data != DateTime.MinValue)
                {
                    boletoV2.dado_boleto.juros.data_juros = boletoGenerico.Juros.Data.ToString();
                }
                boletoV2.dado_boleto.juros.valor_juros = boletoGenerico.Juros.Valor.ToStringPadLeft(17, '0');
            }
            else
            {
                boletoV2.dado_boleto.juros.codigo_tipo_juros = "05";
            }
            // fim multa juros

            // Recebimeto divergente
            boletoV2.dado_boleto.recebimento_divergente.codigo_tipo_autorizacao = "0" + boletoGenerico.RecebimentoDivergente.TipoAutorizacao;
            // fim recebimento divergente

            // Instrucao de Cobranca
            boletoV2.dado_boleto.instrucao_cobrancaSpecified = boletoGenerico.InstrucoesCobranca.Count > 0;

            foreach (var item in boletoGenerico.InstrucoesCobranca)
            {
                var instrucaoCobranca = new ObjetoDeValorV2.Instrucao_cobranca();
                // Entries without TipoInstrucao use the older numeric codes; entries with one use
                // the operation name plus code mapping.
                if (string.IsNullOrEmpty(item.TipoInstrucao))
                {
                    // E.g. an older code "66" maps to "2" and "13" maps to "8"; see
                    // RetornarInstrucaoV2 for the full mapping.
                    instrucaoCobranca.codigo_instrucao_cobranca = RetornarInstrucaoV2(item.InstrucaoCobranca);
                }
                else
                {
                    // E.g. "PROTESTAR" with "3" maps to "4"; any other operation with "1" maps to
                    // "8".
                    instrucaoCobranca.codigo_instrucao_cobranca = RetornarInstrucao240V2(item.InstrucaoCobranca, item.TipoInstrucao);
                    // These dia_util and quantidade_dias_apos_vencimento settings are kept below
                    // whenever a code was found; when none was found the instruction is dropped.
                    if (item.TipoInstrucao == "PROTESTAR" && item.InstrucaoCobranca == "2")
                        instrucaoCobranca.dia_util = true;
                    if (item.TipoInstrucao == "PROTESTAR" && item.InstrucaoCobranca == "3")
                        instrucaoCobranca.quantidade_dias_apos_vencimento = "0";
                }
                // Instructions whose code maps to nothing are dropped silently instead of failing
                // the send.
                if (!string.IsNullOrEmpty(instrucaoCobranca.codigo_instrucao_cobranca))
                {
                    // Protest code 3 keeps the "0" days set above; every other kept instruction
                    // takes QuantidadeDias from the input, e.g. "PROTESTAR" with "3" and 5 days is
                    // sent as code "4" with "0" days.
                    if (!(item.TipoInstrucao == "PROTESTAR" && item.InstrucaoCobranca == "3"))
                        instrucaoCobranca.quantidade_dias_apos_vencimento = item.QuantidadeDias;
                    // dia_util is computed again here from the same test, so it ends true only for
                    // a protest with code 2, and false for entries with no TipoInstrucao.
                    instrucaoCobranca.dia_util = item.TipoInstrucao == "PROTESTAR" && item.InstrucaoCobranca == "2";
                    boletoV2.dado_boleto.instrucao_cobranca.Add(instrucaoCobranca);
                }
            }
            // Fim Instrucao de Cobranca

            // Desconto
            boletoV2.dado_boleto.descontoSpecified = boletoGenerico.GruposDescontos.Count > 0;
            // The discount type comes only from the first group, prefixed with "0", e.g. "1"
            // becomes "01"; later groups cannot change it.
            if (boletoGenerico.GruposDescontos.Count > 0)
                boletoV2.dado_boleto.desconto.codigo_tipo_desconto = "0" + boletoGenerico.GruposDescontos[0].Tipo;
            // One discount line is added per input group, in input order.
            foreach (var item in boletoGenerico.GruposDescontos)
            {
                var desconto = new ObjetoDeValorV2.Descontos();
                // Tests the first group's type, not the current item's, so a first group of type
                // "0" blanks every discount line even when later groups carry values.
                if (boletoGenerico.GruposDescontos[0].Tipo == "0")
                {
                    desconto.data_desconto = "";
                    desconto.percentual_desconto = "";
                    desconto.valor_desconto = "";
                }
                else
                {
                    desconto.data_desconto = item.Data.ToString();
                    desconto.valor_desconto = item.Valor.ToStringPadLeft(17, '0');
                    // Only fixed values are sent in this branch; the percentage is always blank.
                    desconto.percentual_desconto = "";
                }
                boletoV2.dado_boleto.desconto.descontos.Add(desconto);
            }
            // Express discount is always sent as false.
            boletoV2.dado_boleto.desconto_expresso = false;
            // Fim desconto

            boletoV2.dado_boleto.mensagens_cobrancaSpecified = boletoGenerico.ReciboPagador.Count > 0;
            foreach (var item in boletoGenerico.ReciboPagador)
            {
                var mensagemCobranca = new ObjetoDeValorV2.Mensagens_cobranca();
                mensagemCobranca.mensagem = item.Mensagem;
                boletoV2.dado_boleto.mensagens_cobranca.Add(mensagemCobranca);
            }

            // Links the finished body into the envelope that GetBoletoV2 returns.
            dataV2.data = boletoV2;
        }

        /// <summary>
        /// Maps the older instruction codes to the newer API codes; any code not listed returns an
        /// empty string, so the caller drops that instruction.
        /// </summary>
        private string RetornarInstrucaoV2(string configInst)
        {
            var inst = string.Empty;
            // Matching is on exact strings, so "09" does not match "9"; e.g. "81" gives "1", "67"
            // gives "5" and "5" falls through to empty.
            switch (configInst)
            {
                case "9":
                case "81":
                case "82":
                    //Protestar Imediatamente
                    inst = "1";
                    break;

                case "66":
                    //Nao Protestar
                    inst = "2";
                    break;

                case "10":
                    //negativar ass 10 dias
                    inst = "4";
                    break;
                case "67":
                    inst = "5";
                    break;
                //Demais Instrucoes
                case "19":
                case "20":
                case "21":
                case "22":
                case "23":
                case "24":
                case "25":
                case "26":
                case "27":
                case "28":
                case "29":
                case "31":
                case "32":
                case "39":
                case "91":
                    inst = "7";
                    break;

                case "2":
                case "3":
                case "6":
                case "7":
                case "8":
                case "11":
                case "12":
                case "13":
                case "14":
                case "15":
                case "16":
                case "17":
                case "18":
                case "92":
                    inst = "8";
                    break;
            }
            return inst;
        }

        /// <summary>
        /// For "PROTESTAR" codes 1 and 2 map to "1" and 3 to "4"; for any other operation only
        /// codes 1 and 2 map, to "8"; everything else returns empty.
        /// </summary>
        private string RetornarInstrucao240V2(string configInst, string operacao)
        {
            string inst = string.Empty;
            // The operation is compared case-sensitively, so "protestar" takes the else branch,
            // where "1" or "2" gives "8".
            if (operacao == "PROTESTAR")
            {
                switch (configInst)
                {
                    case "1":
                    case "2":
                        inst = "1";
                        break;
                    case "3":
                        inst = "4";
                        break;
                    default:
                        break;
                }
            }
            else
            {
                if (configInst == "1" || configInst == "2")
                    inst = "8";
            }

            return inst;
        }

        /// <summary>
        /// Returns the older body for the base class; the newer body is only reached through
        /// GetBoletoV2.
        /// </summary>
        protected override object GetBoleto()
        {
            return boleto;
        }

        /// <summary>
        /// Returns the envelope, not boletoV2, so the newer request body is the wrapped object.
        /// </summary>
        protected object GetBoletoV2()
        {
            return dataV2;
        }

        protected override string SerializarBoleto()
        {
            return this.SerializarJSON();
        }

        /// <summary>
        /// The token is checked or refreshed before the request is built, because the request
        /// headers copy the current token when they are created.
        /// </summary>
        public override IRetorno EnviarBoleto()
        {
            try
            {
                ValidarTokenItau();
                var request = ObterRequest(Method.POST);
                // Filled after each send so the saved file holds the same body text the request
                // was given.
                string jsonSerialize = string.Empty;
                if (this.boletoGenerico.DadosAuth.UtilizaV2)
                {
                    // The body is added before the send; the token headers were already copied
                    // into this request by ObterRequest.
                    request.AddJsonBody(GetBoletoV2());
                    // The newer API is sent to a fixed address and carries the client certificate;
                    // the older one uses the configured Url with no certificate.
                    _retorno = EnviarJSON(request, UrlV2() + "/boletos", ObterCertificadoAutoAssinado(this.boletoGenerico.DadosAuth.Certificado64));
                    // The body is serialized a second time with the request's own serializer, only
                    // to produce the text for the saved file.
                    jsonSerialize = request.JsonSerializer.Serialize(GetBoletoV2());
                }
                else
                {
                    request.AddJsonBody(GetBoleto());
                    // The older send passes no certificate, only the configured Url.
                    _retorno = EnviarJSON(request, Url());
                    jsonSerialize = request.JsonSerializer.Serialize(GetBoleto());
                }
                // The JSON is saved only after the send returns, so a send that throws leaves no
                // file; the file name is Arquivo.Nome + "_" + NossoNumero, so re-sending the same
                // number reuses that name.
                Arquivo.Salvar(this.boletoGenerico.Arquivo.Nome + "_" + this.boletoGenerico.NossoNumero,
                    "json",
                    this.boletoGenerico.Arquivo.Caminho,
                    jsonSerialize);
                // The returned name matches the saved file, e.g. Nome "lote" and NossoNumero "123"
                // give "lote_123.json".
                _retorno.NomeArquivo = this.boletoGenerico.Arquivo.Nome + "_" + this.boletoGenerico.NossoNumero + ".json";
                return _retorno;
            }
            catch (Exception)
            {
                throw;
            }
        }

        /// <summary>
        /// Public so the header set can be picked from outside; it follows the same UtilizaV2
        /// switch as the send, so the body and headers always belong to the same API version.
        /// </summary>
        public RestRequest ObterRequest(Method metodo)
        {
            if (this.boletoGenerico.DadosAuth.UtilizaV2)
            {
                return RequestCertificate(metodo);
            }
            return Request(metodo);
        }

        /// <summary>
        /// Older headers come from the shared InfoAutenticacao, so every instance in the process
        /// sends the same token and key; the beneficiary's document goes as the identifier.
        /// </summary>
        private RestRequest Request(Method metodo)
        {
            RestRequest request = new RestRequest(metodo);
            request.AddHeader("Accept", "application/vnd.itau");
            request.AddHeader("access_token", InfoAutenticacao.Token);
            request.AddHeader("itau-chave", InfoAutenticacao.ChaveBanco);
            request.AddHeader("identificador", boletoGenerico.Beneficiario.CpfCnpj);
            request.JsonSerializer = NewtonsoftJsonSerializer.Default;
            return request;
        }

        /// <summary>
        /// Newer headers come from this slip's DadosAuth, whose Token is the one ValidarTokenItau
        /// just stored, sent as a Bearer token alongside the client id as API key.
        /// </summary>
        private RestRequest RequestCertificate(Method metodo)
        {
            RestRequest request = new RestRequest(metodo);
            request.AddHeader("Content-Type", "application/json");
            // A new correlation id and flow id are made for each request.
            request.AddHeader("x-correlationID", System.Guid.NewGuid().ToString());
            request.AddHeader("x-itau-flowID", System.Guid.NewGuid().ToString());
            request.AddHeader("x-itau-apikey", this.boletoGenerico.DadosAuth.ClientId);
            request.AddHeader("Authorization", "Bearer " + this.boletoGenerico.DadosAuth.Token);
            request.JsonSerializer = NewtonsoftJsonSerializer.Default;
            return request;
        }

        /// <summary>
        /// The newer flow requests a new certificate token on every call, ignoring the stored
        /// expiry; the older flow reuses its shared token until DataHoraAutenticacao has passed.
        /// </summary>
        private void ValidarTokenItau()
        {
            DateTime dataBase = DateTime.Now;
            DateTime dataAuth = InfoAutenticacao.DataHoraAutenticacao;
            DateTime dataAuthV2 = InfoAutenticacao.DataHoraAutenticacaoV2;

            // dataAuth minus now: positive while the older token is still valid, zero or negative
            // once it has expired or was never set.
            TimeSpan diffData = dataAuth - dataBase;

            if (this.boletoGenerico.DadosAuth.UtilizaV2)
            {
                // The certificate token is requested with this slip's own URL, client id, secret
                // and certificate, not the shared InfoAutenticacao values.
                RetornoAutenticacao retornoTokenCertificado = ObterTokenItauCertificado(this.boletoGenerico.DadosAuth.UrlAuth, this.boletoGenerico.DadosAuth.ClientId, this.boletoGenerico.DadosAuth.ClientSecret, this.boletoGenerico.DadosAuth.Certificado64);
                // The expiry is still recorded in the shared InfoAutenticacao, although this
                // branch never reads it before requesting a new token.
                InfoAutenticacao.DataHoraAutenticacaoV2 = DateTime.Now.AddSeconds(retornoTokenCertificado.expires_in);
                this.boletoGenerico.DadosAuth.Token = retornoTokenCertificado.access_token;
            }
            else if (diffData.TotalSeconds <= 0)
            {
                // The older token is requested with the shared InfoAutenticacao credentials, so
                // one refresh serves every later send until it expires.
                RetornoAutenticacao retorno = GerarToken(InfoAutenticacao.UrlAutenticacao, InfoAutenticacao.ClientId, InfoAutenticacao.ClientSecret);
                // The expiry is now plus expires_in seconds, e.g. 300 gives five minutes from now.
                InfoAutenticacao.DataHoraAutenticacao = DateTime.Now.AddSeconds(int.Parse(retorno.expires_in.ToString()));
                // The new token is stored in shared state, where Request reads it when building
                // the older headers.
                InfoAutenticacao.Token = retorno.access_token;
            }
        }

        /// <summary>
        /// Client credentials go Base64-encoded in a Basic authorization header. An error status
        /// comes back from GetResponse as a WebException and is not caught here.
        /// </summary>
        public RetornoAutenticacao GerarToken(string url, string clientId, string clientSecret)
        {
            HttpWebRequest request = (HttpWebRequest)WebRequest.Create(url);
            request.ContentType = "application/x-www-form-urlencoded";
            request.Method = "POST";

            //Asseguramos os valores da client_ID e client_Secret
            string authorization = System.Convert.ToBase64String(Encoding.UTF8.GetBytes(clientId + ":" + clientSecret));
            // E.g. id "a" and secret "b" are joined as "a:b", encoded as UTF-8 and then Base64,
            // and sent after "Basic ".
            request.Headers.Add("authorization", "Basic " + authorization);

            // The body carries a fixed scope and the client-credentials grant; the credentials
            // travel only in the header.
            string postData = "scope=readonly&grant_type=client_credentials";
            byte[] byteArray = Encoding.ASCII.GetBytes(postData);
            // ContentLength is set from the encoded bytes before the request stream is opened and
            // written.
            request.ContentLength = byteArray.Length;
            Stream dataStream = request.GetRequestStream();
            dataStream.Write(byteArray, 0, byteArray.Length);
            dataStream.Close();
            using (HttpWebResponse httpResponse = (HttpWebResponse)request.GetResponse())
            {
                int statusCode = (int)httpResponse.StatusCode;
                using (var streamReader = new StreamReader(httpResponse.GetResponseStream()))
                {
                    string retorno = streamReader.ReadToEnd();
                    // The reply text is read fully and mapped onto RetornoAutenticacao; expires_in
                    // and access_token are read from it by ValidarTokenItau.
                    return JsonConvert.DeserializeObject<RetornoAutenticacao>(retorno);
                }
            }
        }

        /// <summary>
        /// Requests a token with the credentials in the form body and the client certificate
        /// attached. Any failure, including an HTTP error status that GetResponse raises, is
        /// rethrown as a plain Exception whose message carries only the original message text.
        /// </summary>
        public RetornoAutenticacao ObterTokenItauCertificado(string UrlAutenticacao, string ClientId, string ClientSecret, string certificadoBase64)
        {
            HttpWebRequest request = (HttpWebRequest)WebRequest.Create(UrlAutenticacao);
            request.ContentType = "application/x-www-form-urlencoded";
            request.Method = "POST";

            // Each form value is escaped so that characters like '&' or '=' in the id or secret do
            // not break the body.
            string postData = "grant_type=" + Uri.EscapeDataString("client_credentials");
            postData += "&client_id=" + Uri.EscapeDataString(ClientId);
            postData += "&client_secret=" + Uri.EscapeDataString(ClientSecret);
            byte[] byteArray = Encoding.ASCII.GetBytes(postData);
            request.ContentLength = byteArray.Length;

            Stream dataStream = null;

            try
            {
                // The certificate is loaded and attached before GetRequestStream, which is where
                // the connection is opened.
                var certificado = ObterCertificadoAutoAssinado(certificadoBase64);

                request.ClientCertificates.Add(certificado);
                dataStream = request.GetRequestStream();
                dataStream.Write(byteArray, 0, byteArray.Length);
                using (HttpWebResponse resposta = (HttpWebResponse)request.GetResponse())
                using (StreamReader streamReader = new StreamReader(resposta.GetResponseStream()))
                {
                    return JsonConvert.DeserializeObject<RetornoAutenticacao>(streamReader.ReadToEnd());
                }
            }
            catch (Exception ex)
            {
                throw new Exception("Erro ao solicitar o token.\r\nDetalhe: " + ex.Message);
            }
            finally
            {
                // The request stream is closed in finally, so it is closed on failure as well as
                // on success.
                if (dataStream != null)
                    dataStream.Close();
            }
        }

        /// <summary>
        /// An empty value gives a certificate with nothing loaded, so the request goes out with no
        /// usable client certificate. Import uses an empty password, so the certificate must open
        /// with no password.
        /// </summary>
        private X509Certificate2 ObterCertificadoAutoAssinado(string certificadoBase64)
        {
            X509Certificate2 cert = new X509Certificate2();
            if (!string.IsNullOrEmpty(certificadoBase64))
            {
                // Text that is not valid Base64 throws FormatException here.
                byte[] cert64 = FormatarBase64ParaBytes(certificadoBase64);
                cert.Import(cert64, "", X509KeyStorageFlags.DefaultKeySet);
            }
            return cert;
        }

        /// <summary>
        /// Thin wrapper over Convert.FromBase64String; malformed input throws FormatException and
        /// null throws ArgumentNullException.
        /// </summary>
        public byte[] FormatarBase64ParaBytes(string valor)
        {
            return Convert.FromBase64String(valor);
        }

        /// <summary>
        /// The older endpoint is whatever Url the input carries; the newer one is the fixed base
        /// from UrlV2 plus "/boletos".
        /// </summary>
        protected override string Url()
        {
            return this.boletoGenerico.Url;
        }

        protected string UrlV2()
        {
            return "https://api.itau.com.br/cash_management/v2";
        }

        /// <summary>
        /// Requests here are JSON, not SOAP, so there is no SOAP action to give.
        /// </summary>
        protected override string GetSoapAction()
        {
            return "";
        }

        /// <summary>
        /// CodigoRetorno is set first, because StatusRegistro at the end is derived from it.
        /// </summary>
        protected override IRetorno TraduzirRetorno(ServicosWebservice.RespostaServicosWeb resposta)
        {
            // The HTTP status is stored as text, e.g. 422 becomes "422", and that text is what
            // TraduzirStatusRegistro compares.
            _retorno.CodigoRetorno = resposta.StatusCode.ToString();

            switch (resposta.StatusCode)
            {
                case 200:
                    // Replies are read as dynamic ExpandoObjects, so a missing property throws at
                    // runtime instead of being left null.
                    dynamic retorno = ConverterRespostaParaObjeto(resposta);
                    if (this.boletoGenerico.DadosAuth.UtilizaV2)
                    {
                        // The newer API wraps the result under data.dado_boleto, and only the
                        // first individual slip is read.
                        _retorno.NossoNumero = retorno.data.dado_boleto.dados_individuais_boleto[0].numero_nosso_numero;
                        _retorno.LinhaDigitavel = retorno.data.dado_boleto.dados_individuais_boleto[0].numero_linha_digitavel;
                        _retorno.CodigoBarra = retorno.data.dado_boleto.dados_individuais_boleto[0].codigo_barras;
                    }
                    else
                    {
                        _retorno.NossoNumero = retorno.nosso_numero;
                        _retorno.LinhaDigitavel = retorno.numero_linha_digitavel;
                        _retorno.CodigoBarra = retorno.codigo_barras;
                    }
                    _retorno.Mensagens.AppendLine(@"Registro realizado com sucesso");
                    break;

                // 400 and 422 share one parser: "codigo" and "mensagem" first, then field details,
                // whose key and shape differ between the two API versions.
                case 400:
                case 422:
                    retorno = ConverterRespostaParaObjeto(resposta);
                    _retorno.Mensagens.AppendLine();
                    // An absent "codigo" key throws on the dynamic lookup instead of being
                    // skipped; only a present null or empty value is skipped.
                    if (!string.IsNullOrEmpty(retorno.codigo))
                        _retorno.Mensagens.AppendLine(string.Format("Codigo: {0}", retorno.codigo));
                    // The message line is written even when "mensagem" holds null, giving
                    // "Mensagem: " with nothing after it.
                    _retorno.Mensagens.AppendLine(string.Format("Mensagem: {0}", retorno.mensagem));
                    if (this.boletoGenerico.DadosAuth.UtilizaV2)
                    {
                        // The cast works because ConverterRespostaParaObjeto returns an
                        // ExpandoObject, which is an IDictionary<string, object>, so a missing key
                        // can be tested without a dynamic lookup throwing.
                        if (((IDictionary<string, object>)retorno).ContainsKey("campos"))
                        {
                            foreach (var campos in retorno.campos)
                            {
                                // Each field is preceded by a blank line and shows the field name,
                                // its message and the value that was rejected.
                                _retorno.Mensagens.AppendLine().AppendLine(string.Format("Campo: {0}, Mensagem: {1}, Valor: {2}", campos.campo, campos.mensagem, campos.valor));
                            }
                        }
                    }
                    else
                    {
                        // Walks "detalhes" only when the reply carries that key.
                        if (((IDictionary<string, object>)retorno).ContainsKey("detalhes"))
                        {
                            foreach (var detalhe in retorno.detalhes)
                            {
                                _retorno.Mensagens.AppendLine(string.Format("Campo: {0}, Mensagem: {1}", detalhe.mensagem.campo, detalhe.mensagem.mensagem));

                                // The value line is written only when the inner message carries a
                                // "valor" key.
                                if (((IDictionary<string, object>)detalhe.mensagem).ContainsKey("valor"))
                                {
                                    _retorno.Mensagens.AppendLine(string.Format("Valor: {0}", detalhe.mensagem.valor));
                                }
                            }
                        }
                    }

                    break;

                default:
                    // Any other status is looked up in the occurrence table; an unknown code is
                    // shown as the bare number.
                    _retorno.Mensagens.AppendLine(this.TratamentoMensagem(resposta.StatusCode.ToString()));
                    break;
            }

            // E.g. a 422 reply gives "422", which maps to status 0, while a 200 gives 6.
            _retorno.StatusRegistro = TraduzirStatusRegistro(_retorno.CodigoRetorno);
            return _retorno;
        }

        /// <summary>
        /// With ExpandoObjectConverter, nested objects come back as ExpandoObject and arrays as
        /// List&lt;object&gt;, which is what lets TraduzirRetorno index [0], enumerate with foreach
        /// and cast to IDictionary.
        /// </summary>
        private static object ConverterRespostaParaObjeto(ServicosWebservice.RespostaServicosWeb resposta)
        {
            var converter = new ExpandoObjectConverter();
            return JsonConvert.DeserializeObject<ExpandoObject>(resposta.Texto, converter);
        }

        protected override int TraduzirStatusRegistro(string codigo)
        {
            // Only HTTP 200 counts as registered (6); every other code gives 0.
            if (codigo == "200")
                return 6;
            return 0;
        }

        /// <summary>
        /// E.g. "404" gives "404 - Not Found O endereço acessado não existe", while "503", which is
        /// not in the table, comes back as "503".
        /// </summary>
        private string TratamentoMensagem(string codigo)
        {
            // The table is rebuilt on every lookup; codes are matched as exact strings, so "03"
            // would not match "3".
            var msgRetorno = GetMsg().Where(x => x.Codigo == codigo).FirstOrDefault();
            if (msgRetorno == null)
                return codigo;
            return msgRetorno.Codigo + " - " + msgRetorno.Sigla + " " + msgRetorno.Descricao;
        }

        /// <summary>
        /// Each entry holds a code, a short label and a description; the table mixes the bank's
        /// occurrence codes with HTTP statuses, and only statuses other than 200, 400 and 422 reach
        /// it from TraduzirRetorno.
        /// </summary>
        private static List<TabelaDeOcorrencia> GetMsg()
        {
            return new List<TabelaDeOcorrencia>()
            {
                new TabelaDeOcorrencia("3",     "AG. COBRADORA ","NÃO FOI POSSÍVEL ATRIBUIR A AGÊNCIA PELO CEP OU CEP INVÁLIDO"),
                new TabelaDeOcorrencia("4",     "ESTADO ","SIGLA DO ESTADO INVÁLIDA "),
                new TabelaDeOcorrencia("5",     "DATA VENCIMENTO ","PRAZO DA OPERAÇÃO MENOR QUE PRAZO MÍNIMO OU MAIOR QUE O MÁXIMO "),
                new TabelaDeOcorrencia("7",     "VALOR DO TÍTULO ","VALOR DO TÍTULO MAIOR QUE 10.000.000,00"),
                new TabelaDeOcorrencia("8",     "NOME DO PAGADOR ","NÃO INFORMADO OU DESLOCADO "),
                new TabelaDeOcorrencia("9",     "AGÊNCIA/CONTA ","AGÊNCIA ENCERRADA"),
                new TabelaDeOcorrencia("10",    "LOGRADOURO ","NÃO INFORMADO OU DESLOCADO "),
                new TabelaDeOcorrencia("11",    "CEP ","CEP NÃO NUMÉRICO "),
                new TabelaDeOcorrencia("12",    "SACADOR / AVALISTA ","NOME NÃO INFORMADO OU DESLOCADO (BANCOS CORRESPONDENTES) "),
                new TabelaDeOcorrencia("13",    "ESTADO/CEP ","CEP INCOMPATÍVEL COM A SIGLA DO ESTADO "),
                new TabelaDeOcorrencia("14",    "NOSSO NÚMERO ","NOSSO NÚMERO JÁ REGISTRADO NO CADASTRO DO BANCO OU FORA DA FAIXA "),
                new TabelaDeOcorrencia("15",    "NOSSO NÚMERO ","NOSSO NÚMERO EM DUPLICIDADE NO MESMO MOVIMENTO "),
                new TabelaDeOcorrencia("18",    "DATA DE ENTRADA ","DATA DE ENTRADA INVÁLIDA PARA OPERAR COM ESTA CARTEIRA "),
                new TabelaDeOcorrencia("19",    "OCORRÊNCIA ","OCORRÊNCIA INVÁLIDA"),
                new TabelaDeOcorrencia("21",    "AG. COBRADORA ","CARTEIRA NÃO ACEITA DEPOSITÁRIA CORRESPONDENTE - ESTADO DA AGÊNCIA DIFERENTE DO ESTADO DOPAGADOR - AG. COBRADORA NÃO CONSTA NO CADASTRO OU ENCERRANDO"),
                new TabelaDeOcorrencia("22",    "CARTEIRA ","CARTEIRA NÃO PERMITIDA (NECESSÁRIO CADASTRAR FAIXA LIVRE)"),
                new TabelaDeOcorrencia("27",    "CNPJ INAPTO ","CNPJ DO BENEFICIÁRIO INAPTO"),
                new TabelaDeOcorrencia("29",    "CÓDIGO EMPRESA ","CATEGORIA DA CONTA INVÁLIDA"),
                new TabelaDeOcorrencia("31",    "AGÊNCIA/CONTA ","AGÊNCIA/CONTA DO BENEFICIÁRIO SEM PERMISSÃO PARA PROTESTO"),
                new TabelaDeOcorrencia("35",    "VALOR DO IOF ","IOF MAIOR QUE 5% "),
                new TabelaDeOcorrencia("36",    "QUANTIDADE DE MOEDA ","QUANTIDADE DE MOEDA INCOMPATÍVEL COM VALOR DO TITULO "),
                new TabelaDeOcorrencia("37",    "CNPJ/CPF DO PAGADOR ","NÃO NUMÉRICO OU IGUAL A ZEROS"),
                new TabelaDeOcorrencia("42",    "NOSSO NÚMERO ","NOSSO NÚMERO FORA DE FAIXA "),
                new TabelaDeOcorrencia("44",    "AGENCIA/CONTA ","CONTA MIGRADA"),
                new TabelaDeOcorrencia("52",    "AG. COBRADORA ","EMPRESA NÃO ACEITA BANCO CORRESPONDENTE"),
                new TabelaDeOcorrencia("53",    "AG. COBRADORA ","EMPRESA NÃO ACEITA BANCO CORRESPONDENTE -COBRANÇA MENSAGEM "),
                new TabelaDeOcorrencia("54",    "DATA DE VENCIMENTO ","BANCO CORRESPONDENTE - TÍTULO COM VENCIMENTO INFERIOR A 15 DIAS"),
                new TabelaDeOcorrencia("55",    "DEP/BANCOCORRESPONDENTE","CEP NÃO PERTENCE À DEPOSITÁRIA INFORMADA "),
                new TabelaDeOcorrencia("56",    "DATA VENCIMENTO/BANCOCORRESPONDENTE","VENCTO SUPERIOR A 180 DIAS DA DATA DE ENTRADA"),
                new TabelaDeOcorrencia("57",    "DATA DE VENCIMENTO ","CEP SÓ DEPOSITÁRIA BCO DO BRASIL COM VENCTO INFERIOR A 8 DIAS"),
                new TabelaDeOcorrencia("60",    "ABATIMENTO ","VALOR DO ABATIMENTO INVÁLIDO "),
                new TabelaDeOcorrencia("61",    "JUROS DE MORA ","JUROS DE MORA MAIOR QUE O PERMITIDO"),
                new TabelaDeOcorrencia("62",    "DESCONTO ","VALOR DO DESCONTO MAIOR QUE O VALOR DO TÍTULO"),
                new TabelaDeOcorrencia("63",    "DESCONTO DE ANTECIPAÇÃO","VALOR DA IMPORTÂNCIA POR DIA DE DESCONTO (IDD) NÃO PERMITIDO "),
                new TabelaDeOcorrencia("64",    "DATA DE EMISSÃO ","DATA DE EMISSÃO DO TÍTULO INVÁLIDA "),
                new TabelaDeOcorrencia("65",    "TAXA FINANCTO ","TAXA INVÁLIDA (VENDOR) "),
                new TabelaDeOcorrencia("66",    "DATA DE VENCIMENTO ","INVALIDA/FORA DE PRAZO DE OPERAÇÃO (MÍNIMO OU MÁXIMO)"),
                new TabelaDeOcorrencia("67",    "VALOR/QUANTIDADE ","VALOR DO TÍTULO/QUANTIDADE DE MOEDA INVÁLIDO "),
                new TabelaDeOcorrencia("68",    "CARTEIRA ","CARTEIRA INVÁLIDA"),
                new TabelaDeOcorrencia("69",    "CARTEIRA ","CARTEIRA INVÁLIDA PARA TÍTULOS COM RATEIO DE CRÉDITO "),
                new TabelaDeOcorrencia("70",    "AGÊNCIA/CONTA ","BENEFICIÁRIO NÃO CADASTRADO PARA FAZER RATEIO DE CRÉDITO "),
                new TabelaDeOcorrencia("78",    "AGÊNCIA/CONTA ","DUPLICIDADE DE AGÊNCIA/CONTA BENEFICIÁRIA DO RATEIO DE CRÉDITO "),
                new TabelaDeOcorrencia("80",    "AGÊNCIA/CONTA ","QUANTIDADE DE CONTAS BENEFICIÁRIAS DO RATEIO MAIOR DO QUE O PERMITIDO (MÁXIMO DE 30 CONTAS POR TÍTULO) "),
                new TabelaDeOcorrencia("81",    "AGÊNCIA/CONTA ","CONTA PARA RATEIO DE CRÉDITO INVÁLIDA / NÃO PERTENCE AO ITAÚ "),
                new TabelaDeOcorrencia("82",    "DESCONTO/ABATIMENTO ","DESCONTO/ABATIMENTO NÃO PERMITIDO PARA TÍTULOS COM RATEIO DE CRÉDITO "),
                new TabelaDeOcorrencia("83",    "VALOR DO TÍTULO ","VALOR DO TÍTULO MENOR QUE A SOMA DOS VALORES ESTIPULADOS PARA RATEIO "),
                new TabelaDeOcorrencia("84",    "AGÊNCIA/CONTA ","AGÊNCIA/CONTA BENEFICIÁRIA DO RATEIO É A CENTRALIZADORA DE CRÉDITO DO BENEFICIÁRIO "),
                new TabelaDeOcorrencia("85",    "AGÊNCIA/CONTA ","AGÊNCIA/CONTA DO BENEFICIÁRIO É CONTRATUAL / RATEIO DE CRÉDITO NÃO PERMITIDO "),
                new TabelaDeOcorrencia("86",    "TIPO DE VALOR ","CÓDIGO DO TIPO DE VALOR INVÁLIDO / NÃO PREVISTO PARA TÍTULOS COM RATEIO DE CRÉDITO "),
                new TabelaDeOcorrencia("87",    "AGÊNCIA/CONTA ","REGISTRO TIPO 4 SEM INFORMAÇÃO DE AGÊNCIAS/CONTAS BENEFICIÁRIAS DO RATEIO"),
                new TabelaDeOcorrencia("90",    "Nº DA LINHA ","COBRANÇA MENSAGEM - NÚMERO DA LINHA DA MENSAGEM INVÁLIDO "),
                new TabelaDeOcorrencia("91",    "DAC ","DAC AGÊNCIA / CONTA CORRENTE INVÁLIDO"),
                new TabelaDeOcorrencia("92",    "DAC ","DAC AGÊNCIA/CONTA/CARTEIRA/NOSSO NÚMERO INVÁLIDO "),
                new TabelaDeOcorrencia("93",    "ESTADO ","SIGLA ESTADO INVÁLIDA"),
                new TabelaDeOcorrencia("94",    "ESTADO ","SIGLA ESTADA INCOMPATÍVEL COM CEP DO PAGADOR "),
                new TabelaDeOcorrencia("95",    "CEP ","CEP DO PAGADOR NÃO NUMÉRICO OU INVÁLIDO"),
                new TabelaDeOcorrencia("96",    "ENDEREÇO ","ENDEREÇO / NOME / CIDADE PAGADOR INVÁLIDO"),
                new TabelaDeOcorrencia("97",    "SEM MENSAGEM ","COBRANÇA MENSAGEM SEM MENSAGEM (SÓ DE CAMPOS FIXOS), PORÉM COM REGISTRO DO TIPO 7 OU 8 "),
                new TabelaDeOcorrencia("98",    "FLASH INVÁLIDO ","REGISTRO MENSAGEM SEM FLASH CADASTRADO OU FLASH INFORMADO DIFERENTE DO CADASTRADO"),
                new TabelaDeOcorrencia("99",    "FLASH INVÁLIDO ","CONTA DE COBRANÇA COM FLASH CADASTRADO E SEM REGISTRO DE MENSAGEM CORRESPONDENTE "),
                new TabelaDeOcorrencia("1A",    "BENEFICIARIO ","BENEFICIÁRIO NÃO AUTORIZADO A EMITIR BOLETOS PARA ESTA CONTA "),
                new TabelaDeOcorrencia("200",   "OK", "A chamada foi bem sucedida."),
                new TabelaDeOcorrencia("400",   "Bad Request", "A requisição é inválida, em geral conteúdo mal formado."),
                new TabelaDeOcorrencia("401",   "Unauthorized", "O usuário e senha ou token de acesso são inválidos."),
                new TabelaDeOcorrencia("403",   "Forbidden", "O acesso à API está bloqueado ou o usuário está bloqueado."),
                new TabelaDeOcorrencia("404",   "Not Found", "O endereço acessado não existe"),
                new TabelaDeOcorrencia("422",   "Unprocessable Entity", "A Requisição é válida, mas os dados passados não são válidos."),
                new TabelaDeOcorrencia("429",   "Too Many Requests", "O usuário atingiu o limite de requisições"),
                new TabelaDeOcorrencia("500",   "Internal Server Error", "Houve um erro interno do servidor ao processar a requisição. Este erro pode ter sido causado por entrada mal formatada. Favor rever a sua entrada")
            };
        }

        /// <summary>
        /// Writes a warning to the Windows event log under the given source name, with the current
        /// process id as the event id; empty or null text writes nothing.
        /// </summary>
        private void GravarLogWindows(string texto, string identificador = "Sistema UAU")
        {
            if (!string.IsNullOrEmpty(texto))
            {
                EventLog.WriteEntry(identificador, texto, EventLogEntryType.Warning, Process.GetCurrentProcess().Id);
            }
        }

        /// <summary>
        /// Fills the shared InfoAutenticacao from a configuration dictionary and marks certificate
        /// use; a missing key throws KeyNotFoundException, and the token URL is fixed rather than
        /// read from the dictionary.
        /// </summary>
        private void AddInfoAutenticacaoCertificado(Dictionary<string, string> configIntegracao)
        {
            InfoAutenticacao.UtilizaCertificado = true;
            InfoAutenticacao.ClientId = configIntegracao["ClientIDDecript"];
            InfoAutenticacao.ClientSecret = configIntegracao["ClientSecret"];
            InfoAutenticacao.CertificadoAutenticacaoBase64 = configIntegracao["CertificadoBase64"];
            InfoAutenticacao.UrlAutenticacao = "https://sts.itau.com.br/api/oauth/token";
        }
    }
}
