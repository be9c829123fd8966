/*
 * Converts current UAU data into CERC payloads and transmits them. The Converter methods overwrite
 * a previously transmitted DTO in place with fresh values, turning dates into yyyy-MM-dd strings
 * and rounding amounts to two places. AtualizarParcelasCerc sends parcels one at a time, persists
 * accepted responses and logs each outcome. TransmitirExclusaoVenda sends the inactivation of a
 * sale's contract. TransmitirParcelasRecebidasParcialmente walks contracts with partially received
 * parcels, compares them with the parcels CERC already holds, builds zeroing, receipt and
 * remainder payloads, and sends them through AtualizarParcelasCerc; both transmit methods return a
 * success flag followed by log text.
 */
namespace Talledex.UAU.RegistroRecebiveis
{
    using Contracts.Conexao;
    using Contracts.PrincipalSistema;
    using Dal.Contracts;
    using Dal.Contracts.Dto.Cadastro;
    using Dal.Contracts.PrincipalSistema;
    using Dal.Contracts.Services;
    using Dal.Interfaces.Dto;
    using Dal.Interfaces.Dto.PrincipalSistema;
    using Talledex.UAU.Api.Client.Core.Servicos.RestSharp;
    using Talledex.UAU.Helpers.Dados;
    using Talledex.UAU.Helpers.Execucao;
    using static Talledex.UAU.Helpers.Sistema.UAUInfra;
    using Talledex.UAU.Injector;
    using Talledex.UAU.RegistroRecebiveis.Enumeradores;
    using Talledex.UAU.RegistroRecebiveis.Extensoes;
    using Talledex.UAU.RegistroRecebiveis.Modelos;
    using Talledex.UAU.RegistroRecebiveis.Modelos.DtoCerc;
    using Interfaces;
    using Newtonsoft.Json;
    using System;
    using System.Collections.Generic;
    using System.Linq;
    using System.Security.Cryptography;
    using UAU.Dal.Contracts.Dto;

    internal partial class RegistroRecebiveis : ApiBase, IRegistroRecebiveis
    {
        

        /// <summary>
        /// Copies the fields of dadosEnvio onto the received transmitido DTO and returns that same
        /// instance, so the caller's object is changed in place; any field not assigned here keeps
        /// its transmitted value. Uso, Implantacao, RegistroIncorporacao and PatrimonioAfetacao are
        /// sent as their ToString text.
        /// </summary>
        public EnvioEmpreendimentoDto ConverterEmpreendimentoTransmitidoParaEnvio(EnvioEmpreendimentoDto transmitido, IRegistroRecebiveisEmpreendimentoDto dadosEnvio)
        {
            transmitido.idSpe = dadosEnvio.IdSpe;
            transmitido.cns = dadosEnvio.Cns;
            transmitido.numeroMatricula = dadosEnvio.NumeroMatricula;
            transmitido.razaoSocial = dadosEnvio.RazaoSocial;
            transmitido.nomeComercial = dadosEnvio.NomeComercial;
            transmitido.cpfResponsavel = dadosEnvio.CpfResponsavel;
            transmitido.nomeContato = dadosEnvio.NomeResponsavel;
            transmitido.email = dadosEnvio.Email;
            transmitido.celular = dadosEnvio.Celular;
            transmitido.cep = dadosEnvio.Cep;
            transmitido.logradouro = dadosEnvio.Logradouro;
            transmitido.numero = dadosEnvio.Numero;
            transmitido.complemento = dadosEnvio.Complemento;
            transmitido.desenvolvedorImobiliario = dadosEnvio.DesenvolvimentoImobiliario;
            transmitido.uso = dadosEnvio.Uso.ToString();
            transmitido.tipoImplantacao = dadosEnvio.Implantacao.ToString();
            transmitido.registroIncorporacao = dadosEnvio.RegistroIncorporacao.ToString();
            transmitido.ri = dadosEnvio.AverbacaoRI;
            // Optional dates go through ?., so a missing date is sent as null rather than as a
            // formatted string, and a present date uses the yyyy-MM-dd form.
            transmitido.dataIncorporacao = dadosEnvio.DataIncorporacao?.ToString("yyyy-MM-dd");
            transmitido.patrimonio = dadosEnvio.PatrimonioAfetacao.ToString();
            transmitido.averbacao = dadosEnvio.Averbacao;
            transmitido.dataPatrimonio = dadosEnvio.DataConstPatAfetacao?.ToString("yyyy-MM-dd");
            transmitido.domicilioBancario = dadosEnvio.RefExtDomicilioBancario;
			transmitido.quantidadeQuadrasTorres = dadosEnvio.QuantidadeQuadrasTorres;
			transmitido.linkGoogleMaps = dadosEnvio.LinkGoogleMaps;
			transmitido.descricao = dadosEnvio.Descricao;
            transmitido.urlSiteEmpreendimento = dadosEnvio.UrlSiteEmpreendimento;

			return transmitido;
        }

        /// <summary>
        /// Same in-place pattern for the quadra/torre DTO: transmitido is overwritten with the
        /// current values and returned, and no new object is created.
        /// </summary>
        public EnvioQuadraTorreDto ConverterQuadraTorreTransmitidoParaEnvio(EnvioQuadraTorreDto transmitido, IQuadraTorreDto dadosEnvio)
        {
            transmitido.referenciaExternaProjeto = dadosEnvio.ReferenciaExterna;

            transmitido.identificadorQuadraTorre = dadosEnvio.Identificador;

            transmitido.uso = dadosEnvio.CodUso.ToString();

            transmitido.unidadesTotalQuadraTorre = dadosEnvio.NumUnidade;

            transmitido.numeroPavimentos = dadosEnvio.NumPavimento;

            // DtHabitesePrevista, DtHabitesePrevistaPrazo and DtEvolucaoObra are formatted without
            // ?., so they are always sent; only the real habite-se date and the launch date can go
            // out as null.
            transmitido.dataHabiteSePrevista = dadosEnvio.DtHabitesePrevista.ToString("yyyy-MM-dd");

            // percentEvolucaoObra uses the default ToString, so its decimal separator and number
            // of places follow the current culture, unlike evolucaoObraTotal below, which is
            // normalized.
            transmitido.percentEvolucaoObra = dadosEnvio.PercentEvolucaoObra.ToString();

            transmitido.dataHabiteSePrevistaPrazo = dadosEnvio.DtHabitesePrevistaPrazo.ToString("yyyy-MM-dd");

            transmitido.dataHabiteSeReal = dadosEnvio.DtHabiteseReal?.ToString("yyyy-MM-dd");

            transmitido.dataLancamento = dadosEnvio.DtLancamento?.ToString("yyyy-MM-dd");

            // The "0.00" format rounds to two places, and the current culture may print a comma,
            // so the comma is replaced to force a dot: 45.5 becomes "45,50" under a comma culture
            // and is sent as "45.50".
            transmitido.evolucaoObraTotal = dadosEnvio.PercentEvolucaoObra.ToString("0.00").Replace(",",".");

            transmitido.evolucaoObraDetalhada = dadosEnvio.EvolucaoObraDetalhada;

            transmitido.dataBaseEvolucaoObra = dadosEnvio.DtEvolucaoObra.ToString("yyyy-MM-dd");

            transmitido.domicilioBancario = dadosEnvio.DomicilioBancario;

            transmitido.idSpe = dadosEnvio.IdSpe;

            transmitido.IdEmpreendimento = dadosEnvio.IdEmpreendimento;

            return transmitido;
        }

        /// <summary>
        /// Overwrites the transmitted unit DTO with the current unit data and returns the same
        /// instance; the two areas are rounded to two places and the table date is turned into
        /// text.
        /// </summary>
        public EnvioUnidadeEmpreendimentoDto ConverterUnidadeTransmitidaParaEnvio(EnvioUnidadeEmpreendimentoDto transmitido, IUnidadeDto dadosEnvio)
        {
            transmitido.referenciaExternaProjeto = dadosEnvio.ReferenciaExternaProjeto;

            transmitido.identificadorQuadraTorre = dadosEnvio.IdentificadorQuadraTorre;

            transmitido.identificadorUnidade = dadosEnvio.IdentificadorUnidade;

            transmitido.tipoImovel = dadosEnvio.TipoImovel;

            transmitido.fracaoIdealTipo = dadosEnvio.FracaoIdealTipo;

            transmitido.fracaoIdeal = dadosEnvio.FracaoIdeal;

            // Formatting with "0.00" and parsing back with Convert.ToDecimal rounds the area to
            // two decimals, e.g. 72.456 becomes "72.46" and then 72.46; both steps use the current
            // culture, so the separator round-trips.
            transmitido.metragemTotal = Convert.ToDecimal(dadosEnvio.MetragemTotal.ToString("0.00"));

            transmitido.metragemUtil = Convert.ToDecimal(dadosEnvio.MetragemUtil.ToString("0.00"));

            transmitido.pavimento = dadosEnvio.Pavimento;

            transmitido.quantidadeGaragensPrivativas = dadosEnvio.QuantidadeGaragensPrivativas;

            transmitido.precoM2 = dadosEnvio.PrecoM2;

            // The "yyy" specifier writes the year with at least three digits, so a four-digit year
            // comes out the same as with "yyyy".
            transmitido.dataTabela = dadosEnvio.DataTabela.ToString("yyy-MM-dd");

            transmitido.identificacaoOnus = dadosEnvio.IdentificacaoOnus;

            transmitido.statusUnidade = dadosEnvio.StatusUnidade;

            transmitido.classificacaoDirecionamentoUnidade = dadosEnvio.ClassificacaoDirecionamentoUnidade;

            transmitido.idSpe = dadosEnvio.IdSpe;

            transmitido.empresa = dadosEnvio.IdEmpresa;

            transmitido.produto = dadosEnvio.IdProduto;

            transmitido.personalizacao = dadosEnvio.IdUnidade;

            transmitido.quantidadeDormitorios = dadosEnvio.QuantidadeDormitorios;
           
            return transmitido;
        }

        /// <summary>
        /// In-place copy of the buyer data; the only conversions are the two optional dates, which
        /// are sent as null when absent.
        /// </summary>
        public EnvioMutuarioDto ConverterMutuarioTransmitidoParaEnvio(EnvioMutuarioDto transmitido, IRegistroRecebiveisMutuarioDto dadosEnvio)
        {
            transmitido.tipoPessoa = dadosEnvio.TipoPessoa;

            transmitido.nomeRazaoSocial = dadosEnvio.NomeRazaoSocial;

            transmitido.cpfCnpj = dadosEnvio.CpfCnpj;

            transmitido.cep = dadosEnvio.Cep;

            transmitido.logradouro = dadosEnvio.Logradouro;

            transmitido.numero = dadosEnvio.Numero;

            transmitido.complemento = dadosEnvio.Complemento;

            transmitido.naturalidade = dadosEnvio.Naturalidade;

            transmitido.rgEstado = dadosEnvio.RgEstado;

            transmitido.rgOrgao = dadosEnvio.RgOrgao;

            transmitido.profissao = dadosEnvio.Profissao;

            transmitido.estadoCivil = dadosEnvio.EstadoCivil;

            transmitido.cpfConjuge = dadosEnvio.CpfConjuge;

            transmitido.nomeResponsavelLegal = dadosEnvio.NomeResponsavelLegal;

            transmitido.cpfResponsavelLegal = dadosEnvio.CpfResponsavelLegal;

            transmitido.tipoResponsavelLegal = dadosEnvio.TipoResponsavelLegal;

            transmitido.dataNascimento = dadosEnvio.DataNascimento?.ToString("yyyy-MM-dd");

            transmitido.rg = dadosEnvio.Rg;

            transmitido.rgDataExpedicao = dadosEnvio.RgDataExpedicao?.ToString("yyyy-MM-dd");

            return transmitido;
        }

        /// <summary>
        /// Builds the parcel payload from the UAU values in parcelaUAU, reusing transmitido as the
        /// base and returning it. Fixed status and operation codes are written whatever the input
        /// holds.
        /// </summary>
        public ParcelaCercDto ConverterParcelasRecebidasTransmitidasParaEnvio(ParcelaCercDto transmitido, IParcelasRecebidasDto dadosEnvio, IRegistroRecebiveisParcelaContratoDto parcelaUAU)
        {
            // The mapping reads transmitido's current aplicacaoRecurso, so it expects the text
            // form OBRA or POS_OBRA; a value already in code form, or any other text, becomes an
            // empty string.
            transmitido.aplicacaoRecurso = ConverterAplicacaoRecurso(transmitido.aplicacaoRecurso);

            // Math.Round with two places rounds a midpoint to the even neighbour by default, e.g.
            // 10.125 becomes 10.12 and 10.375 becomes 10.38. Mora, multa and principal are copied
            // without rounding.
            transmitido.correcao = Math.Round(parcelaUAU.Correcao,2);

            transmitido.dataRecebimento = parcelaUAU.DataRecebimento?.ToString("yyyy-MM-dd");

            transmitido.dataUltimaCorrecao = parcelaUAU.DataUltimaCorrecao?.ToString("yyyy-MM-dd");

            transmitido.dataVencimento = parcelaUAU.DataVencimento?.ToString("yyyy-MM-dd");

            transmitido.gravameOnus = parcelaUAU.GravameOnus;

            transmitido.idSpe = parcelaUAU.IdSpe;

            transmitido.indiceCorrecao = parcelaUAU.IndiceCorrecao;

            transmitido.juros = Math.Round(parcelaUAU.Juros, 2);

            transmitido.mora = parcelaUAU.Mora;

            transmitido.multa = parcelaUAU.Multa;

            transmitido.numeroParcela = parcelaUAU.NumeroParcela;

            transmitido.principal = parcelaUAU.Principal;

            // statusParcela and tipoOperacao are constants, so every parcel converted here goes
            // out with "002" and "A".
            transmitido.statusParcela = "002";

            transmitido.tipoOperacao = "A";

            transmitido.tipoPagamento = ObterTipoPagamento(parcelaUAU.TipoPagamento);

            transmitido.tipoSerie = ObterTipoSerie(parcelaUAU.TipoSerie);

            transmitido.valorCorrigido = Math.Round(parcelaUAU.ValorCorrigido, 2);

            transmitido.valorPresenteParcela = Math.Round(parcelaUAU.ValorPresenteParcela, 2);

            transmitido.valorRecebido = Math.Round(parcelaUAU.ValorRecebido,2);

            return transmitido;
        }

        /// <summary>
        /// Maps the exact, case-sensitive text OBRA to "000" and POS_OBRA to "001". Any other
        /// value, including null, matches no case and yields the empty string set before the
        /// switch.
        /// </summary>
        private string ConverterAplicacaoRecurso(string dados)
        {
            string aplicacaoRecurso = string.Empty;
            
            switch (dados)
            {
                
                case "OBRA":
                    aplicacaoRecurso = "000";
                    break;

                case "POS_OBRA":
                    aplicacaoRecurso = "001";
                    break;
            }

            return aplicacaoRecurso;
        }

        /// <summary>
        /// Sends each parcel to CERC in turn and logs its outcome under
        /// CategoriaRegistroRecebiveis.ParcelasContrato. The returned result reports only whether
        /// the loop finished without an exception, not whether each parcel was accepted.
        /// </summary>
        public IResultValue<bool> AtualizarParcelasCerc(IEnumerable<IParcelaCercDto> parcelas, string usuarioLogado, int mapaProjeto, TipoRegistroRecebiveis tipoRegistro)
        {
            var resultado = ResultValueEx.NewResultValue<bool>();

            try
            {
                // CHAMAR VALIDAÇÃO DE USUÁRIO
                this.ValidarUsuario(mapaProjeto);

                // erros is reused across the batch and cleared at each failure, so ObterErroCerc
                // receives only the errors of the current parcel.
                var erros = new List<ErrosRetorno>();

                // The explicit ParcelaCercDto cast throws InvalidCastException for any other
                // IParcelaCercDto implementation. That exception ends the batch in the catch,
                // after the earlier parcels were already sent and logged.
                foreach (ParcelaCercDto parcela in parcelas)
                {
                    // Only the first entry of the response array is read, both for the HTTP code
                    // and for the returned content and errors.
                    var resposta = this.ConsumirRota(parcela);

                    var codigoHttp = resposta.response[0].retorno.codigoHttp;

                    // For tipoRegistro values without a case below, such as Atualizacao and
                    // Criacao passed by TransmitirParcelasRecebidasParcialmente, the log
                    // identifier keeps the value created here.
                    var identificadorLog = new IdentificadorRegistroRecebiveis();

                    // Both 200 and 201 count as success. Every other code goes to the failure
                    // branch, where the CERC error list is logged instead of persisting the
                    // parcel.
                    if (codigoHttp == 201 || codigoHttp == 200)
                    {
                       
                        switch (tipoRegistro)
                        {
                            case TipoRegistroRecebiveis.RecebimentoTotal:
                                identificadorLog = IdentificadorRegistroRecebiveis.ParcelasRecebimentoTotalSucesso;
                                break;
                            case TipoRegistroRecebiveis.RecebimentoParcial:
                                identificadorLog = IdentificadorRegistroRecebiveis.ParcelasRecebimentoParcialSucesso;
                                break;
                            case TipoRegistroRecebiveis.ParcelasVencidas:
                                identificadorLog = IdentificadorRegistroRecebiveis.ParcelasParcelasVencidasSucesso;
                                break;

                            case TipoRegistroRecebiveis.AlteracaoParametro:
                                identificadorLog = IdentificadorRegistroRecebiveis.ParcelasAlteracaoParametroSucesso;
                                break;
                        }

                        var json = this.ObterJsonEnvio(parcela);

                        // The returned parcel content is persisted with the request JSON before
                        // logging. The project reference written to the log comes from the
                        // response content, not from the sent parcel.
                        this.GravarParcelasAtualizadas(resposta.response[0].conteudo, resposta.JsonRequisicao, usuarioLogado);

                        this.GravarLogRegistroRecebiveis(
                            resposta.response[0].conteudo.referenciaExternaProjeto,
                            json,
                            resposta.JsonRequisicao,
                            "",
                            usuarioLogado,
                            CategoriaRegistroRecebiveis.ParcelasContrato,
                            StatusRegistroRecebiveis.Sucesso,
                            tipoRegistro,
                            identificadorLog);
                    }
                    else
                    {
                        switch (tipoRegistro)
                        {
                            case TipoRegistroRecebiveis.RecebimentoTotal:
                                identificadorLog = IdentificadorRegistroRecebiveis.ParcelasRecebimentoTotalFalha;
                                break;
                            case TipoRegistroRecebiveis.RecebimentoParcial:
                                identificadorLog = IdentificadorRegistroRecebiveis.ParcelasRecebimentoParcialFalha;
                                break;
                            case TipoRegistroRecebiveis.ParcelasVencidas:
                                identificadorLog = IdentificadorRegistroRecebiveis.ParcelasParcelasVencidasFalha;
                                break;

                            case TipoRegistroRecebiveis.AlteracaoParametro:
                                identificadorLog = IdentificadorRegistroRecebiveis.ParcelasAlteracaoParametroFalha;
                                break;
                        }

                        erros.Clear();

                        // Errors are read only from the first message of the first response; if
                        // mensagens is empty the indexing throws and the whole batch ends in the
                        // catch.
                        foreach (var item in resposta.response[0].retorno.mensagens[0].erros)
                        {
                            erros.Add(item);
                        }

                        var erroRetornos = ObterErroCerc(erros);

                        var json = this.ObterJsonEnvio(parcela).ToString();

                        this.GravarLogRegistroRecebiveis(
                            resposta.response[0].conteudo.referenciaExternaProjeto,
                            json,
                            resposta.JsonRequisicao,
                            erroRetornos,
                            usuarioLogado,
                            CategoriaRegistroRecebiveis.ParcelasContrato,
                            StatusRegistroRecebiveis.Falha,
                            tipoRegistro,
                            identificadorLog);
                    }
                   
                }

                // Per-parcel HTTP failures do not change this outcome. The result is true and Ok
                // whenever the loop finishes, and rejected parcels appear only in the registry
                // log.
                resultado.AddResultValid(true);
                resultado.Status = StatusReturn.Ok;
                resultado.AddMessage("A finalização do registro de recebíveis retornou o seguinte log:\n", StatusPendencia.Alerta, "");
                
                return resultado;
            }
            catch (Exception ex)
            {
                // NotFound here marks an exception during the batch.
                // TransmitirParcelasRecebidasParcialmente checks for exactly this status to decide
                // that a batch failed.
                resultado.AddResultValid(false);
                resultado.Status = StatusReturn.NotFound;
                resultado.AddMessage("Ocorreu um erro na transmissão.\n", StatusPendencia.Alerta, "");
                resultado.AddMessage(ex.Message, StatusPendencia.Alerta, "");
                return resultado;
            }
        }

        /// <summary>
        /// Sends the contract of the given sale to CERC as an Inativacao and returns a two-item
        /// list: the success flag as text, then a log with the project, the contract and the
        /// transmission messages.
        /// </summary>
        public List<string> TransmitirExclusaoVenda(int empresa, string obra, string venda, int numMapa)
        {
            // The unit of work lives only for this call and is disposed when the using block ends.
            using (var uow = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                var dadosLog = string.Empty;
                var listaRetorno = new List<string>();
                var concluidoSemErros = true;

                var serviceRegistroRecebiveis = uow.NewService<IRegistroRecebiveisService>();
                var referenciaExternaProjeto = "";
                // The key joins company, obra and venda, e.g. empresa 12, obra "OB01" and venda
                // "345" give "12-OB01/345"; the contract lookup below uses this key.
                referenciaExternaProjeto = empresa.ToString() + "-" + obra + "/" + venda;

                // The bank-domicile data for the map is read once. It supplies both the payload's
                // DomicilioBancarioDto and the numPcb argument of the transmission.
                var dadosDomicilioBancario = serviceRegistroRecebiveis.ConsultaDomicilioObj(numMapa);

                var contratos = serviceRegistroRecebiveis.ConsultarRegistroRecebiveisContrato(referenciaExternaProjeto);

                string[] indexador;

                CalcularDadosCerc(referenciaExternaProjeto, out indexador, false);
                CalcularDadosCerc(referenciaExternaProjeto, out indexador, true);

                var dadosEnvio = new EnvioEmpreendimentoCompletoDto();

                dadosEnvio.DomicilioBancarioDto = this.ConverterDomicilioBancario(dadosDomicilioBancario);

                dadosEnvio.ContratoVendaDto = this.ConverterContrato(contratos, "I");


                // vendaHist is fixed at 0 and the type is Inativacao, because deleting a sale
                // deactivates its contract in the registry.
                var retornoTransmitirContrato = this.TransmitirContratoCerc(
                dto: dadosEnvio,
                mapProjeto: numMapa,
                usuarioLogado: ContextoSeguranca.UsuarioUAU,
                empresa: empresa,
                numPcb: dadosDomicilioBancario.IdPadraoCobranca,
                vendaHist: 0,
                tipoRegistro: TipoRegistroRecebiveis.Inativacao);

                // A failed contract send (Falha) marks the run as failed. Other statuses count as
                // completed.
                if (retornoTransmitirContrato.Status == StatusReturn.Falha && concluidoSemErros)
                {
                    concluidoSemErros = false;
                }

                // The log reads ContratoVendaDto[0], so at least one contract must exist for the
                // key; with none, the indexing throws and nothing is returned.
                dadosLog = dadosLog + "Empreendimento: " + dadosEnvio.ContratoVendaDto[0].referenciaExternaProjeto + "\n"
                                + "Contrato: " + dadosEnvio.ContratoVendaDto[0].referenciaExternaContrato + "\n"
                                + retornoTransmitirContrato.GetMessages("\n");

                // The list order is the flag ("True" or "False") first and the log text second.
                listaRetorno.Add(concluidoSemErros.ToString());

                listaRetorno.Add(dadosLog);

                return listaRetorno;
            }
        }

        /// <summary>
        /// Walks the contracts that have partially received parcels and, for each, compares the UAU
        /// parcels with the parcels CERC already holds. It then sends up to three batches per
        /// contract and returns a success flag plus the log of the batches that failed.
        /// </summary>
        public List<string> TransmitirParcelasRecebidasParcialmente()
        {
            using (var uow = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                var listaRetorno = new List<string>();
                // Holds the project reference whose CERC parcels are cached in retornoCerc. The
                // remote list is fetched again only when the project differs from the previous
                // contract's, so contracts of one project that are not adjacent cause a new fetch.
                var chaveReferenciaExternaProjeto = "";
                // code and codeSit are set right before each conversion call, so no value carries
                // over from one branch to the next.
                var code = "";
                var codeSit = "";
                var desmembrarParcelas = 0;
                var concluidoSemErros = true;
                var dadosLog = "";


                var serviceRegistroRecebiveis = uow.NewService<IRegistroRecebiveisService>();

                var contratos = serviceRegistroRecebiveis.ConsultarContratosComParcelasRecebidasParcialmente();

                // Declared outside the loop so the cached CERC list survives across consecutive
                // contracts of the same project.
                var retornoCerc = new RetornoCerc<List<ParcelaCercDto>>();

                foreach (var contrato in contratos)
                {
                    // The split counter starts at zero for each contract, so sequence numbers
                    // never continue from the previous contract.
                    desmembrarParcelas = 0;

                    var parcelasEnvioZerarLista = new List<ParcelaCercDto>();

                    var parcelasEnvioDesmembrar = new List<ParcelaCercDto>();

                    var parcelasEnvioRecebimento = new List<ParcelaCercDto>();

                    var envioEndereco = new List<int>();

                    if (chaveReferenciaExternaProjeto != contrato.ReferenciaExternaProjeto)
                    {
                        // The cache is reset before fetching, so an empty response leaves conteudo
                        // null instead of keeping the previous project's parcels.
                        retornoCerc = new RetornoCerc<List<ParcelaCercDto>>();

                        var parcelasCerc = this.ConsultarParcelasCerc(contrato.Mapa, contrato.ReferenciaExternaProjeto).Content;

                        if (!string.IsNullOrEmpty(parcelasCerc))
                        {
                            retornoCerc.conteudo = this.JsonDeserializar<List<ParcelaCercDto>>(parcelasCerc);
                        }

                        chaveReferenciaExternaProjeto = contrato.ReferenciaExternaProjeto;
                    }

                    var referenciaExternaProjeto = "";

                    // This company-obra/venda key feeds CalcularDadosCerc, while the CERC lookup
                    // and the outgoing payloads use contrato.ReferenciaExternaProjeto.
                    referenciaExternaProjeto = contrato.Empresa.ToString() + "-" + contrato.Obra + "/" + contrato.Venda.ToString();

                    string[] indexador;

                    var desagio = CalcularDadosCerc(referenciaExternaProjeto, out indexador, false);

                    var cet = CalcularDadosCerc(referenciaExternaProjeto, out indexador, true);

                    // The false and true calls above yield desagio and cet, which the
                    // partial-receipt query takes as inputs along with the sale's company, obra
                    // and venda.
                    var parcelasRecebidasParcialmente = serviceRegistroRecebiveis.ConsultarParcelasRecebidasParcialmente(
                        contrato.Empresa,
                        contrato.Obra,
                        contrato.Venda,
                        desagio,
                        cet);

                    if (parcelasRecebidasParcialmente.Count() > 0)
                    {
                        // A null cached list is treated as empty, so no parcel matches and nothing
                        // is sent for the contract.
                        var listaParcelaCerc = retornoCerc.conteudo ?? new List<ParcelaCercDto>();
                        foreach (var parc in parcelasRecebidasParcialmente)
                        {
                            var idParc = parc.IdentificadorUnicoParcelaCerc;

                            var idAntigoParc = parc.IdentificadorOriginalParcela;
                            // A parcel is first matched by its own CERC identifier. Only when that
                            // fails is its original identifier tried in the else branch.
                            var parcelaArmazenadaSistemaEntidade = listaParcelaCerc.Where(x => x.identificadorUnicoParcelaCerc == idParc).FirstOrDefault();

                            if (parcelaArmazenadaSistemaEntidade != null)
                            {
                                // An open CERC parcel that UAU reports as "002" yields two
                                // payloads from the same pair: one with "004"/"D" in the zeroing
                                // list, and one with "002"/"C" in the receipt list carrying the
                                // running sequence number.
                                if (parcelaArmazenadaSistemaEntidade.statusParcela == "ABERTA" && parc.StatusParcela == "002")
                                {
                                    codeSit = "004";
                                    code = "D";
                                    var parcelaEnvioZerarLista = ConverterParcelasRecebidasParcialmenteParaEnvio(parcelaArmazenadaSistemaEntidade, parc, codeSit, code);
                                    parcelaEnvioZerarLista.referenciaExternaProjeto = contrato.ReferenciaExternaProjeto;
                                    parcelasEnvioZerarLista.Add(parcelaEnvioZerarLista);
                                    envioEndereco.Add(contrato.Mapa);

                                    // desmembrarParcelas is reset at the start of each contract
                                    // and by a "001" remainder, so received pieces are
                                    // numbered 1, 2, 3… until their remainder is seen.
                                    desmembrarParcelas++;

                                    codeSit = "002";
                                    code = "C";
                                    var parcelaEnvioRecebimento = ConverterParcelasRecebidasParcialmenteParaEnvio(parcelaArmazenadaSistemaEntidade, parc, codeSit, code);
                                    parcelaEnvioRecebimento.referenciaExternaProjeto = contrato.ReferenciaExternaProjeto;
                                    parcelaEnvioRecebimento.sequencialParcela = desmembrarParcelas;
                                    parcelasEnvioRecebimento.Add(parcelaEnvioRecebimento);
                                    envioEndereco.Add(contrato.Mapa);
                                }
                            }
                            else
                            {
                                // A parcel unknown to CERC under its own identifier is treated as
                                // the remainder of a split, but only when its original parcel
                                // exists in CERC and its UAU status is "001"; any other case is
                                // skipped.
                                var parcelaArmazenadaSistemaEntidadeOriginal = listaParcelaCerc.Where(x => x.identificadorUnicoParcelaCerc == idAntigoParc).FirstOrDefault();

                                if (parcelaArmazenadaSistemaEntidadeOriginal != null && parc.StatusParcela == "001")
                                {
                                    // The remainder takes the next number after the received
                                    // pieces, then the counter resets. Two received pieces
                                    // numbered 1 and 2 followed by their remainder give the
                                    // remainder 3, and the next split starts again at 1.
                                    desmembrarParcelas++;

                                    codeSit = "001";
                                    code = "C";

                                    var parcelaEnvioDesmembrar = ConverterParcelasRecebidasParcialmenteParaEnvio(parcelaArmazenadaSistemaEntidadeOriginal, parc, codeSit, code);
                                    parcelaEnvioDesmembrar.referenciaExternaProjeto = contrato.ReferenciaExternaProjeto;
                                    // The remainder payload carries the original parcel's
                                    // identifier and number instead of its own, so it is addressed
                                    // to the parcel being split.
                                    parcelaEnvioDesmembrar.identificadorUnicoParcelaCerc = parc.IdentificadorOriginalParcela;
                                    parcelaEnvioDesmembrar.numeroParcela = parc.numeroParcelaOriginal;
                                    parcelaEnvioDesmembrar.sequencialParcela = desmembrarParcelas;
                                    parcelasEnvioDesmembrar.Add(parcelaEnvioDesmembrar);
                                    envioEndereco.Add(contrato.Mapa);

                                    desmembrarParcelas = 0;
                                }
                            }
                        }

                    }

                    // Batches go out in a fixed order for each contract: the zeroing list as
                    // Atualizacao, then the received pieces, then the remainders, both as Criacao.
                    if (parcelasEnvioZerarLista.Count > 0)
                    {
                        // envioEndereco only ever holds contrato.Mapa and gets one entry per
                        // payload, so a non-empty batch guarantees envioEndereco[0] exists.
                        var retornoAtualizarParcelasCerc = this.AtualizarParcelasCerc(
                        parcelas: parcelasEnvioZerarLista,
                        usuarioLogado: ContextoSeguranca.UsuarioUAU,
                        mapaProjeto: envioEndereco[0],
                        tipoRegistro: TipoRegistroRecebiveis.Atualizacao);

                        // Only NotFound, which AtualizarParcelasCerc sets on an exception, marks
                        // the run as failed. Parcels rejected inside a batch that finished still
                        // leave concluidoSemErros true.
                        if (retornoAtualizarParcelasCerc.Status == StatusReturn.NotFound)
                        {
                            concluidoSemErros = false;
                            dadosLog = dadosLog + "\nParcelas desmenbar: \n" + retornoAtualizarParcelasCerc.GetMessages("\n");
                        }
                    }

                    if (parcelasEnvioRecebimento.Count > 0)
                    {
                        var retornoAtualizarParcelasCerc = this.AtualizarParcelasCerc(
                        parcelas: parcelasEnvioRecebimento,
                        usuarioLogado: ContextoSeguranca.UsuarioUAU,
                        mapaProjeto: envioEndereco[0],
                        tipoRegistro: TipoRegistroRecebiveis.Criacao);

                        if (retornoAtualizarParcelasCerc.Status == StatusReturn.NotFound)
                        {
                            concluidoSemErros = false;
                            dadosLog = dadosLog + "\nParcelas recebidas: \n" + retornoAtualizarParcelasCerc.GetMessages("\n");
                        }
                    }

                    if (parcelasEnvioDesmembrar.Count > 0)
                    {
                        var retornoAtualizarParcelasCerc = this.AtualizarParcelasCerc(
                          parcelas: parcelasEnvioDesmembrar,
                          usuarioLogado: ContextoSeguranca.UsuarioUAU,
                          mapaProjeto: envioEndereco[0],
                          tipoRegistro: TipoRegistroRecebiveis.Criacao);

                        if (retornoAtualizarParcelasCerc.Status == StatusReturn.NotFound)
                        {
                            concluidoSemErros = false;
                            dadosLog = dadosLog + "\nParcelas receber: \n" + retornoAtualizarParcelasCerc.GetMessages("\n");
                        }
                    }
                }
                // Same layout as TransmitirExclusaoVenda: the flag first, then the log of failed
                // batches, which stays empty when every batch finished.
                listaRetorno.Add(concluidoSemErros.ToString());

                listaRetorno.Add(dadosLog);

                return listaRetorno;
            }
        }
    }
}
