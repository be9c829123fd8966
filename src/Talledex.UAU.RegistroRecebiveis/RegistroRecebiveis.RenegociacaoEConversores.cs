/*
 * Builds CERC receivable registrations for renegotiated sales and sends them. It also converts
 * database DTOs into the outbound Envio* objects used for transmission.
 * TransmitirVendasRenegociacao drives the flow: for each renegotiation it reads the bank domicile,
 * the contract and the installments through one unit of work. It passes them through
 * ConverterDomicilioBancario, ConverterContrato and ConverterParcelas, then hands the bundle to
 * TransmitirContratoCerc. The remaining converters are field-by-field mappers that hold no state
 * of their own and render dates as yyyy-MM-dd text. ContatoFoiTransmitido separately scans stored
 * contact payloads for a given contact value.
 */
using Talledex.UAU.Api.Client.Core.Servicos.RestSharp;
using Talledex.UAU.Dal.Contracts;
using Talledex.UAU.Dal.Interfaces.Entity;
using Talledex.UAU.RegistroRecebiveis.Enumeradores;
using Talledex.UAU.RegistroRecebiveis.Validacoes;
using Talledex.UAU.Helpers.Execucao;
using static Talledex.UAU.Helpers.Sistema.UAUInfra;
using System.Collections.Generic;
using Talledex.UAU.Dal.Interfaces.Dto;
using Newtonsoft.Json;
using Talledex.UAU.RegistroRecebiveis.Modelos.DtoCerc;
using RestSharp;
using Talledex.UAU.RegistroRecebiveis.Interfaces;
using Talledex.UAU.Dal.Contracts.Services;
using System.Linq;

namespace Talledex.UAU.RegistroRecebiveis
{
    internal partial class RegistroRecebiveis : ApiBase, IRegistroRecebiveis
    {
        /// <summary>
        /// Reports whether the given contact value already appears in any payload stored for this
        /// person, so a caller can tell if it was sent before.
        /// </summary>
        public bool ContatoFoiTransmitido(int codPessoa, string contato)
        {
            // An empty result skips the loop and the method returns false.
            var contatoEnviado = ConsultarContatoEnviado(codPessoa);
            foreach (IRegistroRecebiveisMutuarioContato mutuarioContato in contatoEnviado)
            {
                // The payload is parsed without a schema, so member access below is resolved at
                // run time; a payload missing the expected members fails at that point rather than
                // at compile time.
                dynamic json = JsonConvert.DeserializeObject(mutuarioContato.PayloadBody_rrmc);
                // Walks each top-level property of the payload and then each element of its value,
                // checking the element's conteudo.contato against the searched contact.
                foreach (var item in json)
                {
                    foreach (var item2 in item.Value)
                    {
                        if (item2.conteudo.contato == contato)
                        {
                            // Stops at the first match; later records are not examined.
                            return true;
                        }
                    }
                }
            }
            return false;
        }

        /// <summary>
        /// Sends every pending renegotiated sale to CERC and returns a two-item list. Item 0 is the
        /// overall success flag as text ("True" or "False") and item 1 is the concatenated
        /// per-contract report. With no pending renegotiations the result is ["True", ""].
        /// </summary>
        public List<string> TransmitirVendasRenegociacao()
        {
            // All queries for this run share this unit of work, which is disposed when the method
            // returns.
            using (var uow = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                var resultadoEnvio = "";
                List<string> resultList = new List<string>();
                // Starts true and only ever flips to false, so one rejected contract marks the
                // whole run as failed while the others are still sent.
                var sucesso = true;
                foreach (IRenegociacaoVendaDto renegociacao in uow.NewService<IRegistroRecebiveisService>().ConsultarRenegociacaoVenda())
                {
                    int empresa = renegociacao.Empresa;
                    string obra = renegociacao.Obra;
                    int venda = renegociacao.Venda;
                    int vendaHist = renegociacao.VendaHist;
                    int numMapa = renegociacao.NumMapa;
                    string refenciaExternaContrato = "";
                    // Builds the contract key as empresa-obra/venda; for example empresa 1, obra
                    // "OB01" and venda 15 give "1-OB01/15". The same key is used to look up the
                    // contract and the CERC window.
                    refenciaExternaContrato = empresa + "-" + obra + "/" + venda;
                    // A service is created for each sale, but it comes from the same unit of work
                    // as the one that listed the renegotiations.
                    IRegistroRecebiveisService service = uow.NewService<IRegistroRecebiveisService>();

                    // numMapa selects the bank domicile; its IdPadraoCobranca is also passed to
                    // the transmission below.
                    var domicilioObj = service.ConsultaDomicilioObj((int)numMapa);
                    var contrato = service.ConsultarRegistroRecebiveisContrato(refenciaExternaContrato);

                    var mes = new string[] { };
                    // The two calls give the start and end of the installment window for this
                    // contract; the second call differs only by valorPresente: true. The out array
                    // is overwritten by the second call and not used afterwards.
                    var mesInicialCerc = CalcularDadosCerc(refenciaExternaContrato, out mes);
                    var mesFinalCerc = CalcularDadosCerc(refenciaExternaContrato, out mes, valorPresente: true);

                    // Only installments of this sale that fall inside the computed window are
                    // sent.
                    var parcelas = service.ConsultarParcelasReceberRenegociacao(empresa, obra, venda, mesInicialCerc, mesFinalCerc);

                    var envioParcelaDto = new EnvioEmpreendimentoCompletoDto();
                    envioParcelaDto.DomicilioBancarioDto = ConverterDomicilioBancario(domicilioObj);
                    // Forces the operation type to "AR" for every contract line, instead of the
                    // type stored on each record.
                    envioParcelaDto.ContratoVendaDto = ConverterContrato(contrato, "AR");
                    // The installments travel as one group, since ConverterParcelas wraps them all
                    // in a single inner list.
                    envioParcelaDto.ParcelasContratoDto = ConverterParcelas(parcelas);

                    // The registration is tagged as a renegotiation, and vendaHist and the current
                    // user are passed along with the company and billing pattern.
                    var retorno = TransmitirContratoCerc(envioParcelaDto, numMapa, ContextoSeguranca.UsuarioUAU, empresa, domicilioObj.IdPadraoCobranca, vendaHist, TipoRegistroRecebiveis.Renegociacao);
                    // Only a BadRequest status clears the flag; any other status leaves the run
                    // counted as successful.
                    if (retorno.Status == StatusReturn.BadRequest && sucesso)
                    {
                        sucesso = false;
                    }
                    // Reads the first converted contract line, so each reference key must resolve
                    // to at least one contract record; an empty contract list would throw here.
                    // The messages returned by the transmission are joined with newlines under the
                    // project and contract identifiers.
                    resultadoEnvio += "Empreendimento: " + envioParcelaDto.ContratoVendaDto[0].referenciaExternaProjeto + "\nContrato: " + envioParcelaDto.ContratoVendaDto[0].referenciaExternaContrato + "\n" + retorno.GetMessages("\n");
                }

                // bool.ToString yields "True" or "False", so callers must parse the first item to
                // read the outcome.
                resultList.Add(sucesso.ToString());
                resultList.Add(resultadoEnvio);

                return resultList;
            }
        }

        /// <summary>
        /// Maps each tower or block record to its outbound form. Dates are written as yyyy-MM-dd,
        /// and nullable dates become an empty string when they have no value. The use code and
        /// progress percentage are sent as text.
        /// </summary>
        private List<EnvioQuadraTorreDto> ConverterQuadraTorre(IEnumerable<IQuadraTorreDto> quadras)
        {
            var envioQuadraTorreDto = new List<EnvioQuadraTorreDto>();
            foreach (var quadra in quadras)
            {
                EnvioQuadraTorreDto item = new EnvioQuadraTorreDto()
                {
                    uso = quadra.CodUso.ToString(),
                    domicilioBancario = quadra.DomicilioBancario,
                    dataBaseEvolucaoObra = quadra.DtEvolucaoObra != null ? quadra.DtEvolucaoObra.ToString("yyyy-MM-dd") : string.Empty,
                    dataHabiteSePrevista = quadra.DtHabitesePrevista != null ? quadra.DtHabitesePrevista.ToString("yyyy-MM-dd") : string.Empty,
                    dataHabiteSePrevistaPrazo = quadra.DtHabitesePrevistaPrazo != null ? quadra.DtHabitesePrevistaPrazo.ToString("yyyy-MM-dd") : string.Empty,
                    dataHabiteSeReal = quadra.DtHabiteseReal != null ? quadra.DtHabiteseReal.Value.Date.ToString("yyyy-MM-dd") : string.Empty,
                    dataLancamento = quadra.DtLancamento != null ? quadra.DtLancamento.Value.Date.ToString("yyyy-MM-dd") : string.Empty,
                    evolucaoObraDetalhada = quadra.EvolucaoObraDetalhada,
                    IdEmpreendimento = quadra.IdEmpreendimento,
                    identificadorQuadraTorre = quadra.Identificador,
                    idSpe = quadra.IdSpe,
                    numeroPavimentos = quadra.NumPavimento,
                    unidadesTotalQuadraTorre = quadra.NumUnidade,
                    percentEvolucaoObra = quadra.PercentEvolucaoObra.ToString(),
                    referenciaExternaProjeto = quadra.ReferenciaExterna,
                    tipoOperacao = quadra.TipoOperacao,
                };
                envioQuadraTorreDto.Add(item);
            }

            return envioQuadraTorreDto;
        }

        /// <summary>
        /// Maps each unit record to its outbound form. tipoImovel is shifted by obterTipoImovel,
        /// and empresa, produto and personalizacao are filled from IdEmpresa, IdProduto and
        /// IdUnidade.
        /// </summary>
        private List<EnvioUnidadeEmpreendimentoDto> ConverterUnidade(IEnumerable<IUnidadeDto> unidade)
        {
            List<EnvioUnidadeEmpreendimentoDto> envioUnidadeDto = new List<EnvioUnidadeEmpreendimentoDto>();
            foreach (var unds in unidade)
            {
                EnvioUnidadeEmpreendimentoDto item = new EnvioUnidadeEmpreendimentoDto
                {
                    classificacaoDirecionamentoUnidade = unds.ClassificacaoDirecionamentoUnidade.ToString(),
                    dataTabela = unds.DataTabela.ToString("yyyy-MM-dd"),
                    fracaoIdeal = unds.FracaoIdeal,
                    fracaoIdealTipo = unds.FracaoIdealTipo,
                    identificacaoOnus = unds.IdentificacaoOnus,
                    identificadorQuadraTorre = unds.IdentificadorQuadraTorre,
                    identificadorUnidade = unds.IdentificadorUnidade,
                    idSpe = unds.IdSpe,
                    metragemTotal = unds.MetragemTotal,
                    metragemUtil = unds.MetragemUtil,
                    pavimento = unds.Pavimento,
                    precoM2 = unds.PrecoM2,
                    quantidadeDormitorios = unds.QuantidadeDormitorios,
                    quantidadeGaragensPrivativas = unds.QuantidadeGaragensPrivativas,
                    referenciaExternaProjeto = unds.ReferenciaExternaProjeto,
                    statusUnidade = unds.StatusUnidade,
                    tipoImovel = obterTipoImovel(unds.TipoImovel),
                    tipoOperacao = unds.TipoOperacao,
                    empresa = unds.IdEmpresa,
                    produto = unds.IdProduto,
                    personalizacao = unds.IdUnidade
                };
                envioUnidadeDto.Add(item);
            }
            return envioUnidadeDto;
        }

        /// <summary>
        /// Converts installments and returns a list that always holds exactly one inner list
        /// containing all of them. An empty input still yields one empty inner list, never an empty
        /// outer list.
        /// </summary>
        private List<List<EnvioParcelaContratoDto>> ConverterParcelas(IEnumerable<IRegistroRecebiveisParcelaContratoDto> parcela)
        {

            var parcelaList = new List<List<EnvioParcelaContratoDto>>();
            var envioParcelaDto = new List<EnvioParcelaContratoDto>();

            foreach (var parcial in parcela)
            {
                // Missing dates become empty strings. A received value of zero is sent as null
                // through obterValorRecebido, so an unpaid installment carries no received amount.
                EnvioParcelaContratoDto item = new EnvioParcelaContratoDto()
                {
                    aplicacaoRecurso = parcial.AplicacaoRecurso,
                    correcao = parcial.Correcao,
                    dataBaseManutencao = parcial.DataBaseManutencao != null ? parcial.DataBaseManutencao.Value.Date.ToString("yyyy-MM-dd") : string.Empty,
                    dataRecebimento = parcial.DataRecebimento != null ? parcial.DataRecebimento.Value.Date.ToString("yyyy-MM-dd") : string.Empty,
                    dataUltimaCorrecao = parcial.DataUltimaCorrecao != null ? parcial.DataUltimaCorrecao.Value.Date.ToString("yyyy-MM-dd") : string.Empty,
                    dataVencimento = parcial.DataVencimento != null ? parcial.DataVencimento.Value.Date.ToString("yyyy-MM-dd") : string.Empty,
                    gravameOnus = parcial.GravameOnus,
                    identificadorUnicoParcelaCerc = parcial.IdentificadorUnicoParcelaCerc,
                    idSpe = parcial.IdSpe,
                    indiceCorrecao = parcial.IndiceCorrecao,
                    juros = parcial.Juros,
                    mora = parcial.Mora,
                    motivo = parcial.Motivo,
                    multa = parcial.Multa,
                    numeroParcela = parcial.NumeroParcela,
                    principal = parcial.Principal,
                    referenciaExternaContrato = parcial.ReferenciaExternaContrato,
                    referenciaExternaProjeto = parcial.ReferenciaExternaProjeto,
                    sequencialParcela = parcial.SequencialParcela,
                    statusParcela = parcial.StatusParcela,
                    tipoOperacao = parcial.TipoOperacao,
                    tipoPagamento = parcial.TipoPagamento,
                    tipoSerie = parcial.TipoSerie,
                    valorPresenteParcela = parcial.ValorPresenteParcela,
                    valorRecebido = obterValorRecebido(parcial.ValorRecebido),
                    valorOriginal = parcial.ValorOriginal,
                    valorCorrigido = parcial.ValorCorrigido
                };
                envioParcelaDto.Add(item);
            }
            // ToList adds a copy of the accumulated installments as the single group.
            parcelaList.Add(envioParcelaDto.ToList());

            return parcelaList;
        }

        /// <summary>
        /// Telephone contacts are rewritten by AtualizarTelefone using the contact type; every
        /// other field is copied unchanged.
        /// </summary>
        private List<EnvioContatoMutuarioDto> ConverterContatoMutuarioTelefone(IEnumerable<IRegistroRecebiveisMutuarioContatoDto> contato)
        {
            var contatoTelefoneDto = new List<EnvioContatoMutuarioDto>();
            foreach (var cont in contato)
            {
                EnvioContatoMutuarioDto item = new EnvioContatoMutuarioDto
                {
                    codPes = cont.CodPes,
                    contato = AtualizarTelefone(cont.Contato, cont.TipoContato),
                    cpfCnpj = cont.CpfCnpj,
                    idContato = cont.IdContato,
                    tipoContato = cont.TipoContato,
                    tipoOperacao = cont.TipoOperacao
                };
                contatoTelefoneDto.Add(item);
            }
            return contatoTelefoneDto;
        }

        /// <summary>
        /// Identical to the telephone mapping except that the contact value is copied as is, with
        /// no rewriting.
        /// </summary>
        private List<EnvioContatoMutuarioDto> ConverterContatoMutuarioEmail(IEnumerable<IRegistroRecebiveisMutuarioContatoDto> contato)
        {
            var contatoEmailDto = new List<EnvioContatoMutuarioDto>();
            foreach (var cont in contato)
            {
                EnvioContatoMutuarioDto item = new EnvioContatoMutuarioDto
                {
                    codPes = cont.CodPes,
                    contato = cont.Contato,
                    cpfCnpj = cont.CpfCnpj,
                    idContato = cont.IdContato,
                    tipoContato = cont.TipoContato,
                    tipoOperacao = cont.TipoOperacao
                };
                contatoEmailDto.Add(item);
            }
            return contatoEmailDto;
        }

        /// <summary>
        /// Treats a zero received amount as absent. Decimal equality ignores scale, so 0.00M also
        /// returns null, while 150.50M is returned unchanged.
        /// </summary>
        private decimal? obterValorRecebido(decimal valor)
        {
            if (valor == 0.0M)
            {
                return null;
            }
            else
            {
                return valor;
            }
        }


        /// <summary>
        /// Values below 2, including negatives, map to null; all others are shifted down by 2. For
        /// example 2 gives 0 and 5 gives 3.
        /// </summary>
        private int? obterTipoImovel(int valor)
        {
            if (valor < 2)
            {
                return null;
            }
            else
            {
                valor -= 2;
            }
            return valor;
        }

        /// <summary>
        /// Copies a development record into its outbound form field by field. Several fields change
        /// name along the way: DataRegistro becomes dataAtualizacao, NomeResponsavel becomes
        /// nomeContato, and RefExtDomicilioBancario becomes domicilioBancario.
        /// </summary>
        private EnvioEmpreendimentoDto ConverterEmpreendimento(IRegistroRecebiveisEmpreendimentoDto empreendimento)
        {
            EnvioEmpreendimentoDto empreendimentoDto = new EnvioEmpreendimentoDto();
            empreendimentoDto.tipoOperacao = empreendimento.TipoOperacao;
            empreendimentoDto.referenciaExternaProjeto = empreendimento.ReferenciaExternaEmpreendimento;
            empreendimentoDto.idSpe = empreendimento.IdSpe;
            empreendimentoDto.cns = empreendimento.Cns;
            empreendimentoDto.numeroMatricula = empreendimento.NumeroMatricula;
            empreendimentoDto.razaoSocial = empreendimento.RazaoSocial;
            empreendimentoDto.nomeComercial = empreendimento.NomeComercial;
            empreendimentoDto.dataAtualizacao = empreendimento.DataRegistro != null ? empreendimento.DataRegistro.Value.Date.ToString("yyyy-MM-dd") : string.Empty;
            empreendimentoDto.cpfResponsavel = empreendimento.CpfResponsavel;
            empreendimentoDto.nomeContato = empreendimento.NomeResponsavel;
            empreendimentoDto.email = empreendimento.Email;
            empreendimentoDto.celular = empreendimento.Celular;
            empreendimentoDto.cep = empreendimento.Cep;
            empreendimentoDto.logradouro = empreendimento.Logradouro;
            empreendimentoDto.numero = empreendimento.Numero;
            empreendimentoDto.complemento = empreendimento.Complemento;
            empreendimentoDto.desenvolvedorImobiliario = empreendimento.DesenvolvimentoImobiliario;
            // Uso, Implantacao, RegistroIncorporacao and PatrimonioAfetacao are sent as their text
            // form rather than as numbers.
            empreendimentoDto.uso = empreendimento.Uso.ToString();
            empreendimentoDto.tipoImplantacao = empreendimento.Implantacao.ToString();
            empreendimentoDto.registroIncorporacao = empreendimento.RegistroIncorporacao.ToString();
            empreendimentoDto.ri = empreendimento.AverbacaoRI;
            empreendimentoDto.dataIncorporacao = empreendimento.DataIncorporacao != null ? empreendimento.DataIncorporacao.Value.Date.ToString("yyyy-MM-dd") : string.Empty;
            empreendimentoDto.patrimonio = empreendimento.PatrimonioAfetacao.ToString();
            empreendimentoDto.averbacao = empreendimento.Averbacao;
            empreendimentoDto.dataPatrimonio = empreendimento.DataConstPatAfetacao != null ? empreendimento.DataConstPatAfetacao.Value.Date.ToString("yyyy-MM-dd") : string.Empty;
            empreendimentoDto.domicilioBancario = empreendimento.RefExtDomicilioBancario;
            empreendimentoDto.quantidadeQuadrasTorres = empreendimento.QuantidadeQuadrasTorres;
            empreendimentoDto.descricao = empreendimento.Descricao;
            empreendimentoDto.linkGoogleMaps = empreendimento.LinkGoogleMaps;
            empreendimentoDto.urlSiteEmpreendimento = empreendimento.UrlSiteEmpreendimento;
            empreendimentoDto.idConfigEmpreendimento = empreendimento.IdConfigEmpreendimento;

            return empreendimentoDto;
        }

        /// <summary>
        /// Builds the outbound bank domicile; a null argument throws on the first member access. A
        /// missing CodigoCedente is sent as "0". The collection agreement is passed through
        /// VerificarConvenioCobrancaCERC together with the bank code, since the value depends on
        /// the bank.
        /// </summary>
        public EnvioDomicilioBancarioDto ConverterDomicilioBancario(IDomicilioBancarioDto domicilioBancario)
        {
            EnvioDomicilioBancarioDto domicilioDto = new EnvioDomicilioBancarioDto()
            {
                agencia = domicilioBancario.Agencia,
                banco = domicilioBancario.Banco,
                cnpj = domicilioBancario.Cnpj,
                codigoCedente = domicilioBancario.CodigoCedente == null ? "0" : domicilioBancario.CodigoCedente,
                conta = domicilioBancario.Conta,
                convenioCobranca = VerificarConvenioCobrancaCERC(domicilioBancario.ConvenioCobranca, domicilioBancario.Banco),
                dvAgencia = domicilioBancario.DvAgencia,
                dvConta = domicilioBancario.DvConta,
                justificativa = domicilioBancario.Justificativa,
                razaoSocial = domicilioBancario.RazaoSocial,
                referenciaExterna = domicilioBancario.ReferenciaExterna,
                tipoOperacao = domicilioBancario.TipoOperacao,
                idSpe = domicilioBancario.idSpe,
                idEmpresa = domicilioBancario.IdEmpresa,
                idPadraoCobranca = domicilioBancario.IdPadraoCobranca
            };
            return domicilioDto;
        }

        /// <summary>
        /// An empty tipoOperacao keeps each record's own operation type; any other value overrides
        /// it for every line, as with "AR" in the renegotiation flow.
        /// </summary>
        private List<EnvioContratoVendaDto> ConverterContrato(IEnumerable<IContratoDto> contrato, string tipoOperacao = "")
        {
            var contratoList = new List<EnvioContratoVendaDto>();
            foreach (var cont in contrato)
            {
                EnvioContratoVendaDto item = new EnvioContratoVendaDto()
                {
                    tipoOperacao = tipoOperacao == "" ? cont.TipoOperacao : tipoOperacao,
                    referenciaExternaProjeto = cont.ReferenciaExternaProjeto,
                    referenciaExternaContrato = cont.ReferenciaExternaContrato,
                    dataAssinatura = cont.DataAssinatura != null ? cont.DataAssinatura.Value.Date.ToString("yyyy-MM-dd") : string.Empty,
                    tipoContrato = cont.TipoContrato,
                    valor = cont.Valor,
                    metodoAmortizacao = cont.MetodoAmortizacao,
                    indicePrecoPreObra = cont.IndicePrecosPreObra,
                    indicePrecoPosObra = cont.IndicePrecosPosObra,
                    jurosAA = cont.Juros,
                    aplicacaoJuros = cont.AplicacaoJuros,
                    quadraTorre = cont.QuadraTorre,
                    unidade = cont.Unidade,
                    porcentagemMoraMes = cont.PorcentagemMoraMes,
                    porcentagemMulta = cont.PorcentagemMulta,
                    valorDevolver = cont.ValorDevolver,
                    statusContrato = cont.StatusContrato,
                    jaRenegociado = cont.JaRenegociado,
                    gravameOnus = cont.GravameOnus,
                    domicilioBancario = cont.DomicilioBancario,
                    bloqueioFaturamentoContrato = cont.BloqueioFaturamentoContrato,
                    idSpe = cont.idSpe,
                    empresa = cont.Empresa,
                    obra = cont.Obra,
                    venda = cont.Venda,
                };
                contratoList.Add(item);
            }
            return contratoList;
        }

        /// <summary>
        /// Maps each borrower to its outbound form. Birth and ID issue dates become yyyy-MM-dd, or
        /// an empty string when absent, and documentoDi is filled from the record's IdSpe.
        /// </summary>
        public List<EnvioMutuarioDto> ConverterMutuario(IEnumerable<IRegistroRecebiveisMutuarioDto> mutuario)
        {
            var mutuarioList = new List<EnvioMutuarioDto>();
            foreach (var mut in mutuario)
            {
                EnvioMutuarioDto item = new EnvioMutuarioDto()
                {
                    tipoOperacao = mut.TipoOperacao,
                    tipoPessoa = mut.TipoPessoa,
                    cpfCnpj = mut.CpfCnpj,
                    cpfResponsavelLegal = mut.CpfResponsavelLegal,
                    nomeRazaoSocial = mut.NomeRazaoSocial,
                    cep = mut.Cep,
                    logradouro = mut.Logradouro,
                    numero = mut.Numero,
                    complemento = mut.Complemento,
                    dataNascimento = mut.DataNascimento != null ? mut.DataNascimento.Value.Date.ToString("yyyy-MM-dd") : string.Empty,
                    naturalidade = mut.Naturalidade,
                    rg = mut.Rg,
                    rgEstado = mut.RgEstado,
                    rgOrgao = mut.RgOrgao,
                    rgDataExpedicao = mut.RgDataExpedicao != null ? mut.RgDataExpedicao.Value.Date.ToString("yyyy-MM-dd") : string.Empty,
                    profissao = mut.Profissao,
                    estadoCivil = mut.EstadoCivil,
                    cpfConjuge = mut.CpfConjuge,
                    nomeResponsavelLegal = mut.NomeResponsavelLegal,
                    tipoResponsavelLegal = mut.TipoResponsavelLegal,
                    documentoDi = mut.IdSpe,
                    codPes = mut.CodPes
                };
                mutuarioList.Add(item);
            }
            return mutuarioList;
        }
    }
}
