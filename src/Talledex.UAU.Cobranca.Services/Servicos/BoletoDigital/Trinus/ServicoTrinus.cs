/*
 * Talks to a bank's boleto REST API for the charge module. It reads the URL and credentials from a
 * charge standard, gets and caches bearer tokens, and registers boletos one at a time or in
 * batches. It also queries, cancels, reschedules, reprices and simulates payment of them.
 * ConfigurarDadosAutenticacao must fill InfoAutenticacao first, because each remote method calls
 * ValidarParametrosAutenticacao and, when that passes, Autenticar; both read InfoAutenticacao, and
 * Autenticar stores the token there. Registrar sends what ConfigurarDadosEnvioBoleto built.
 * RegistrarAssincrono sends the object returned by ConfigurarDadosEnvioBoletoLote, and the batch
 * queries read the results later. Tokens live in a static list shared by every instance.
 */
using Talledex.UAU.Cobranca.Services.Dados;
using Talledex.UAU.Cobranca.Services.Fabricas;
using Talledex.UAU.Cobranca.Services.Interfaces;
using Talledex.UAU.Cobranca.Services.interfaces.BoletoDigital;
using Talledex.UAU.Cobranca.Services.Modelos;
using Talledex.UAU.Cobranca.Services.Modelos.BoletoDigital;
using Talledex.UAU.Cobranca.Services.Modelos.BoletoDigital.Trinus;
using Talledex.UAU.Cobranca.Services.Modelos.BoletoDigital.Trinus.ObjetoDeValor;
using Talledex.UAU.Cobranca.Services.Tools;
using Talledex.UAU.Cobrancas.Services.Modelos;
using Talledex.UAU.Dal.Interfaces.Dto;
using static Talledex.UAU.Helpers.Sistema.UAUInfra;
using Newtonsoft.Json;
using RestSharp;
using System;
using System.Collections.Generic;
using System.Linq;
using System.Net;
using System.Text.RegularExpressions;
using Dradevio.Utils;

namespace Talledex.UAU.Cobranca.Services.Servicos.BoletoDigital.Trinus
{
    public partial class ServicoTrinus : IServiceFactoryBoletoDigital
    {
        /// <summary>
        /// This is a process-wide token cache shared by every instance and every client id. Add,
        /// Remove, Clear and lookups lock on the list itself.
        /// </summary>
        public static List<AutenticacaoTrinus> _listaAutenticacaoTrinus = new List<AutenticacaoTrinus>();
        /// <summary>
        /// Charge standard loaded by ConfigurarDadosAutenticacao, by ConfigurarDadosEnvioBoleto or,
        /// once per item, by ConfigurarDadosEnvioBoletoLote, so it holds whichever of these ran
        /// last. A Config01_pcb value of "1" selects both the homologation URL and the "validacao"
        /// stage. A boleto therefore follows its own standard's stage even when authentication was
        /// configured from another standard.
        /// </summary>
        private PadraoCobranca _padraoCobranca;
        /// <summary>
        /// Reply of the most recent EnviarJson call. ConsultarCobranca,
        /// ConsultarBoletoEmProcessamento and ConsultarLotePendente overwrite it and read
        /// StatusCode and Texto straight after, so its value only matters inside the call that set
        /// it.
        /// </summary>
        private ResultadoServicosWeb _resultadoWeb;
        /// <summary>
        /// HTTP helper used only by the three query methods, which pass it the request, the full
        /// URL and TLS 1.2. The other remote methods build their own RestClient on each call.
        /// </summary>
        private ServicosWebservice _requestHttp;
        /// <summary>
        /// Single-boleto request that ConfigurarDadosEnvioBoleto fills and Registrar serializes. It
        /// stays null until that method has run. If Registrar reads it while it is null, the
        /// exception is thrown inside Registrar's try, which returns a failure with the exception
        /// text in Mensagens.
        /// </summary>
        private TrinusEmissaoCobranca _boletoCobranca;
        private TrinusEmissaoCobrancaAssincrono _boletoCobrancaAssincrono;

        /// <summary>
        /// Only the HTTP helper is created here. The URL, credentials and token come from
        /// ConfigurarDadosAutenticacao and Autenticar, and the boleto payloads come from the
        /// Configurar methods, so requests depend on those running first.
        /// </summary>
        public ServicoTrinus()
        {
            this._requestHttp = new ServicosWebservice();
        }

        /// <summary>
        /// Checks only that the three values are non-empty and makes no request. Remote methods
        /// return this result unchanged when it fails, so the caller gets the configuration message
        /// and no token fetch happens. Whitespace-only values pass this check.
        /// </summary>
        private IResultadoBoletoDigital ValidarParametrosAutenticacao()
        {
            var resultado = new ResultadoBoletoDigital { Sucesso = true };

            if (string.IsNullOrEmpty(InfoAutenticacao.ClientId) || string.IsNullOrEmpty(InfoAutenticacao.UrlAutenticacao) || string.IsNullOrEmpty(InfoAutenticacao.ClientSecret))
            {
                resultado.Sucesso = false;
                resultado.NotificacaoDeErros.AppendLine("Não foi possível realizar a autenticação do serviço bancário, verifique os parametros de autenticação configurados no padrão de cobrança");
                // Mensagens is filled before the URL line is added, so it holds only the
                // user-facing sentence. NotificacaoDeErros and msg also end with the configured
                // URL, which may itself be empty here.
                resultado.Mensagens.AppendLine(resultado.NotificacaoDeErros.ToString());
                resultado.NotificacaoDeErros.AppendLine("Url: " + InfoAutenticacao.UrlAutenticacao);
                resultado.msg = resultado.NotificacaoDeErros.ToString();
            }

            return resultado;
        }

        /// <summary>
        /// Reuses a cached token when one exists. Otherwise it fetches a new one from "/auth/token"
        /// and caches it, keyed by the credentials. In both cases InfoAutenticacao.AccessToken is
        /// what later requests send as the Bearer header.
        /// </summary>
        public IResultadoBoletoDigital Autenticar()
        {
            // Sucesso starts true and is cleared only on a missing token or an exception. On a
            // cache hit, this object comes back untouched apart from the values written into
            // InfoAutenticacao.
            IResultadoBoletoDigital retorno = new ResultadoBoletoDigital();
            retorno.Sucesso = true;
            AutenticacaoTrinus resultadoAutenticacao = new AutenticacaoTrinus();
            try
            {
                // The lookup runs under the cache lock. Through DataExpiracaoTokenIsValida it also
                // drops the first matching entry when that entry is near expiry, so the fetch
                // below replaces it.
                var obterAutenticacao = RetornaAutenticacaoValida(_listaAutenticacaoTrinus, InfoAutenticacao.ClientId, InfoAutenticacao.ClientSecret);
                // A valid cached entry comes back with its decoded entityId, and the fetch below
                // runs whenever that value is 0.
                if (obterAutenticacao.entityId == 0)
                {
                    // "/auth/token" is appended to the configured boletos URL, and ObterToken then
                    // rewrites the host segment. Both the token request and the later boleto calls
                    // therefore start from the same UrlAutenticacao.
                    resultadoAutenticacao = ObterToken(InfoAutenticacao.UrlAutenticacao + "/auth/token", InfoAutenticacao.ClientId, InfoAutenticacao.ClientSecret);

                    // The outer test holds for every msg value, so in practice only the token
                    // emptiness check below decides the outcome.
                    if (resultadoAutenticacao.msg != null || resultadoAutenticacao.msg != String.Empty)
                    {
                        // Without a token nothing is cached, and InfoAutenticacao keeps its
                        // earlier token and expiry. The failure carries the bank's raw reply,
                        // which ObterToken put in msg.
                        if (resultadoAutenticacao.token == null || resultadoAutenticacao.token == String.Empty)
                        {
                            retorno.Sucesso = false;
                            retorno.NotificacaoDeErros.Append("Url: " + InfoAutenticacao.UrlAutenticacao);
                            retorno.NotificacaoDeErros.AppendLine("Erro retornado pelo banco: " + resultadoAutenticacao.msg);
                            retorno.Mensagens.AppendLine(resultadoAutenticacao.msg);
                            retorno.msg = "Erro retornado pelo banco: " + resultadoAutenticacao.msg;

                            return retorno;
                        }
                    }
                    // These are set after decoding so the entry carries exactly the configured
                    // values that RetornaAutenticacaoValida compares. An entry without them would
                    // never be found by a later lookup.
                    resultadoAutenticacao.ClientId = InfoAutenticacao.ClientId;
                    resultadoAutenticacao.ClientSecret = InfoAutenticacao.ClientSecret;
                    // DataHoraAutenticacao stores the token's expiry time, not the moment of
                    // authentication.
                    InfoAutenticacao.DataHoraAutenticacao = DateTimeOffset.FromUnixTimeSeconds(resultadoAutenticacao.exp).DateTime.ToLocalTime();
                    InfoAutenticacao.AccessToken = resultadoAutenticacao.token;
                    // Entries are appended with no duplicate check. If two calls miss at the same
                    // time, both fetch and both add. The lookup then keeps returning the first
                    // entry until it expires and is removed.
                    lock (_listaAutenticacaoTrinus) _listaAutenticacaoTrinus.Add(resultadoAutenticacao);
                }
                else
                {
                    // On a hit no request is made. The cached exp and token are copied into
                    // InfoAutenticacao, replacing whatever an earlier Autenticar for other
                    // credentials left there.
                    InfoAutenticacao.DataHoraAutenticacao = DateTimeOffset.FromUnixTimeSeconds(obterAutenticacao.exp).DateTime.ToLocalTime();
                    InfoAutenticacao.AccessToken = obterAutenticacao.token;
                }
            }
            catch (Exception ex)
            {
                // An exception from the lookup, from ObterToken or from the Unix-time conversion
                // lands here. Sucesso becomes false, and the notification starts with the URL.
                retorno.Sucesso = false;
                retorno.NotificacaoDeErros.Append("Url: " + InfoAutenticacao.UrlAutenticacao);

                // An exception thrown after ObterToken has set msg reports the bank's message in
                // place of the exception text.
                if (resultadoAutenticacao.msg != string.Empty)
                {
                    retorno.NotificacaoDeErros.AppendLine("Erro: " + resultadoAutenticacao.msg);
                    retorno.Mensagens.AppendLine(resultadoAutenticacao.msg);
                    retorno.msg = "Erro: " + resultadoAutenticacao.msg;
                }
                else
                {
                    retorno.NotificacaoDeErros.AppendLine("Erro: " + ex.Message);
                    retorno.Mensagens.AppendLine(ex.Message);
                    retorno.msg = "Erro: " + ex.Message;
                }
            }

            return retorno;
        }

        /// <summary>
        /// Looks up a cached token by exact ClientId and ClientSecret. Only the first match is
        /// checked. When no entry matches, or the first match has expired, an empty instance comes
        /// back and the caller reads its entityId of 0 as "no cached token".
        /// </summary>
        public AutenticacaoTrinus RetornaAutenticacaoValida(List<AutenticacaoTrinus> listaAutenticacaoTrinus, string clientId, string clientSecret)
        {
            try
            {
                var resultado = new AutenticacaoTrinus();

                // A null list is treated as an empty cache rather than an error, so it gives the
                // same "no token" answer as a miss.
                if (listaAutenticacaoTrinus == null)
                {
                    return resultado;
                }

                // Locking the list passed in guards the same object as the other cache operations
                // only when it is the static list, which is what Autenticar passes.
                // DataExpiracaoTokenIsValida locks that list again from inside this block; this
                // works because Monitor locks are re-entrant for the thread that holds them.
                lock (listaAutenticacaoTrinus)
                {
                    // Where is lazy, so Count and each First enumerate the list again. They all
                    // run inside the lock, so no Add or Remove from another thread can change the
                    // list between those passes.
                    var Autenticacoes = listaAutenticacaoTrinus.Where(item => item.ClientId == clientId && item.ClientSecret == clientSecret);

                    // When the first match has expired it is removed, and this call returns empty
                    // even if a later duplicate is still valid. The next call then sees that
                    // duplicate first.
                    if (Autenticacoes.Count() > 0 && DataExpiracaoTokenIsValida(Autenticacoes.First()))
                    {
                        resultado = Autenticacoes.First();
                    }
                }

                return resultado;
            }
            catch (System.Exception)
            {
                throw;
            }
        }

        /// <summary>
        /// A token counts as valid only until one minute (plus one second) before its exp claim.
        /// Tokens past that point are removed from the shared static list as a side effect, so this
        /// check also prunes the cache.
        /// </summary>
        public bool DataExpiracaoTokenIsValida(AutenticacaoTrinus autenticacaoTrinus)
        {
            try
            {
                // Local wall-clock time. It is compared with the expiry after that expiry is
                // converted to local time below, so both sides use the same clock and time zone.
                var data = System.DateTime.Now;
                // exp is Unix seconds. Converting it to local time lets it be compared with
                // DateTime.Now.
                var dataExpiracaoToken = DateTimeOffset.FromUnixTimeSeconds((autenticacaoTrinus.exp - 1)).DateTime.ToLocalTime();
                // Worked example: an exp equal to 10:00:00 local becomes 09:59:59, and one minute
                // earlier is 09:58:59. The token is served from cache only while DateTime.Now is
                // before 09:58:59 and is fetched again after that.
                if (dataExpiracaoToken.AddMinutes(-1) > data)
                {
                    return true;
                }
                else
                {
                    // The entry passed in came from the list, so this removes it. When called from
                    // RetornaAutenticacaoValida, the lock is entered again on the same thread.
                    // Returning false makes the caller fetch a new token.
                    lock (_listaAutenticacaoTrinus) _listaAutenticacaoTrinus.Remove(autenticacaoTrinus);
                    return false;
                }
            }
            catch (System.Exception)
            {
                throw;
            }
        }

        /// <summary>
        /// Config01_pcb "1" selects the homologation URL (Config02) and any other value selects
        /// production (Config03). Config05 is the client id, and Config06 holds the encrypted
        /// client secret.
        /// </summary>
        public void ConfigurarDadosAutenticacao(int codigoEmpresa, int codigoPadraoCobranca)
        {
            try
            {
                // A new charge standard is loaded from the two codes on every call, replacing
                // _padraoCobranca. Its ParametroCobranca fields supply the URL, the client id and
                // the encrypted secret.
                _padraoCobranca = new PadraoCobranca(codigoEmpresa, codigoPadraoCobranca);

                if (_padraoCobranca.ParametroCobranca.Config01_pcb == "1") //1 Homologação
                {
                    InfoAutenticacao.UrlAutenticacao = _padraoCobranca.ParametroCobranca.Config02_pcb;
                }

                else //0 Produção
                {
                    InfoAutenticacao.UrlAutenticacao = _padraoCobranca.ParametroCobranca.Config03_pcb;
                }
                InfoAutenticacao.ClientId = _padraoCobranca.ParametroCobranca.Config05_pcb;
                try
                {
                    // A secret that fails to decrypt becomes empty. ValidarParametrosAutenticacao
                    // then rejects it before any request is made.
                    InfoAutenticacao.ClientSecret = _padraoCobranca.RetornaSenhaDescriptografada(_padraoCobranca.ParametroCobranca.Config06_pcb);
                }
                catch (Exception)
                {
                    InfoAutenticacao.ClientSecret = string.Empty;
                }
                // Autenticado is set here only to false, so a complete configuration leaves it as
                // it was. None of the request methods in this class read it; they rely on
                // ValidarParametrosAutenticacao instead.
                if (string.IsNullOrEmpty(InfoAutenticacao.UrlAutenticacao) || string.IsNullOrEmpty(InfoAutenticacao.ClientId) || string.IsNullOrEmpty(InfoAutenticacao.ClientSecret))
                {
                    InfoAutenticacao.Autenticado = false;
                }
            }
            catch (System.Exception)
            {
                // The log line is generic, and the original exception is rethrown with its stack
                // intact, so the caller decides how to report the failure.
                UAULogger.LogError("Erro na autenticação.");
                throw;
            }
        }

        /// <summary>
        /// Builds the single-boleto request kept in _boletoCobranca, which Registrar sends. This
        /// method must run before Registrar.
        /// </summary>
        public void ConfigurarDadosEnvioBoleto(IBoletoGenericoDto dados)
        {
            try
            {
                // Fine and interest start 1 day after due date by default. When the fine date is
                // later than the due date, the gap in days is used instead: due 10th and fine 15th
                // gives 5. A fine date that cannot be parsed becomes DateTime.MinValue and keeps
                // the default of 1.
                int multaDias = 1;
                int jurosDias = 1;
                DateTime dataMulta;
                DateTime.TryParse(dados.data_de_multa, out dataMulta);

                if (dataMulta.Date > dados.Vencimento.Date)
                {
                    // TotalDays between two midnight dates is a whole number, so the cast loses
                    // nothing. Interest gets the same gap, so fine and interest start on the same
                    // day.
                    multaDias = (int)(dataMulta.Date - dados.Vencimento.Date).TotalDays;
                    jurosDias = multaDias;
                }

                // A new request replaces the previous one, so Registrar sends only the boleto from
                // the last call. If a later step throws, boleto stays null on this new object, and
                // Registrar then reports that as an exception.
                _boletoCobranca = new TrinusEmissaoCobranca();

                // The standard is reloaded from the boleto's own company and charge standard,
                // overwriting the one ConfigurarDadosAutenticacao loaded. Only the stage below
                // depends on it; the URL and credentials stay as configured.
                _padraoCobranca = new PadraoCobranca(dados.CodigoEmpresa, dados.PadraoCobranca);

                // Amounts go out as cents in 17 zero-padded digits. For 1234.5, F2 gives
                // "1234.50", the regex removes whatever separator the culture uses to give
                // "123450", and PadLeft gives "00000000000123450". TipoPessoa "0" sends F with the
                // document in the CPF field, and any other value sends J with it in the CNPJ
                // field. Address parts are cut to 15, 20, 45, 8 and 2 characters, and a null part
                // throws. data_de_emissao must parse under the current culture, or DateTime.Parse
                // throws.
                _boletoCobranca.boleto = new DTOBoletoTrinus
                {
                    codigo_canal_operacao = "API",

                    dado_boleto = new DTODadoBoletoTrinus
                    {
                        descricao_instrumento_cobranca = "boleto",
                        tipo_boleto = "a vista",
                        codigo_carteira = dados.numero_da_carteira,
                        valor_total_titulo = Regex.Replace(Convert.ToDecimal(dados.Valor).ToString("F2"), "[^0-9]", String.Empty).PadLeft(17, '0'),
                        codigo_especie = dados.Especie,
                        valor_abatimento = dados.valor_abatimento.ToString(),
                        data_emissao = DateTime.Parse(dados.data_de_emissao).ToString("yyyy-MM-dd"),

                        pagador = new DTOPagadorTrinus
                        {
                            pessoa = new DTOPessoaTrinus
                            {
                                nome_pessoa = dados.Pagador.Nome,
                                tipo_pessoa = new DTOTipoPessoaTrinus
                                {
                                    codigo_tipo_pessoa = dados.Pagador.TipoPessoa == "0" ? "F" : "J",
                                    numero_cadastro_nacional_pessoa_fisica = dados.Pagador.TipoPessoa == "0" ? dados.Pagador.CpfCnpj : "",
                                    numero_cadastro_nacional_pessoa_juridica = dados.Pagador.TipoPessoa == "0" ? "" : dados.Pagador.CpfCnpj,
                                }
                            },
                            endereco = new DTOEnderecoTrinus
                            {
                                nome_bairro = dados.Pagador.Bairro.Length > 15 ? dados.Pagador.Bairro.Substring(0, 15) : dados.Pagador.Bairro,
                                nome_cidade = dados.Pagador.Cidade.Length > 20 ? dados.Pagador.Cidade.Substring(0, 20) : dados.Pagador.Cidade,
                                nome_logradouro = dados.Pagador.Endereco.Length > 45 ? dados.Pagador.Endereco.Substring(0, 45) : dados.Pagador.Endereco,
                                numero_cep = dados.Pagador.Cep.Length > 8 ? dados.Pagador.Cep.Substring(0, 8) : dados.Pagador.Cep,
                                sigla_uf = dados.Pagador.Uf.Length > 2 ? dados.Pagador.Uf.Substring(0, 2) : dados.Pagador.Uf
                            },
                        },

                        dados_individuais_boleto = new List<IDTODadosIndividuaisBoletoTrinus>{
                            new DTODadosIndividuaisBoletoTrinus {
                                // The due date goes through the FormatarDataParaString extension
                                // here, while the batch builder uses FormatarData. valor_titulo
                                // repeats the total because this request holds a single individual
                                // boleto, and Registrar later reads its id and amounts from the
                                // first reply item.
                                data_vencimento =  dados.Vencimento.FormatarDataParaString(),
                                valor_titulo = Regex.Replace((Convert.ToDecimal(dados.Valor)).ToString("F2"), "[^0-9]", String.Empty).PadLeft(17, '0'),
                                texto_seu_numero = dados.nosso_numero,
                                texto_uso_beneficiario = "",
                            }
                        },
                        instrucao_cobranca = new List<IDTOInstrucaoCobrancaTrinus> { },
                        desconto_expresso = false,

                        recebimento_divergente = new DTORecebimentoDivergenteTrinus
                        {
                            codigo_tipo_autorizacao = "01"
                        }
                    }
                };

                // Homologation only validates the boleto ("validacao"), while production registers
                // it ("efetivacao").
                if (_padraoCobranca.ParametroCobranca.Config01_pcb == "1") //1 Homologação
                {
                    _boletoCobranca.boleto.etapa_processo_boleto = "validacao";
                }

                else //0 Produção
                {
                    _boletoCobranca.boleto.etapa_processo_boleto = "efetivacao";
                }

                // Fine, interest and discount blocks are added only for positive values. When left
                // null they are dropped from the JSON by NullValueHandling.Ignore.
                if (dados.Multa > 0)
                {
                    // The fine type keeps only its digits, padded to two, so type 2 becomes "02".
                    // The fine amount uses the same 17-digit cents format as the title, and
                    // quantidade_dias_multa is the gap computed above.
                    _boletoCobranca.boleto.dado_boleto.multa = new DTOMultaTrinus
                    {
                        codigo_tipo_multa = Regex.Replace(dados.tipo_de_multa.ToString(), "[^0-9]", String.Empty).PadLeft(2, '0'),
                        valor_multa = Regex.Replace(Convert.ToDecimal(dados.Multa).ToString("F2"), "[^0-9]", String.Empty).PadLeft(17, '0'),
                        quantidade_dias_multa = multaDias
                    };
                }

                if (dados.Juros > 0)
                {
                    // Uses the same encoding as the fine block: the interest type's digits padded
                    // to two, the interest amount in 17-digit cents, and the shared day count.
                    _boletoCobranca.boleto.dado_boleto.juros = new DTOJurosTrinus
                    {
                        codigo_tipo_juros = Regex.Replace(dados.tipo_de_juros.ToString(), "[^0-9]", String.Empty).PadLeft(2, '0'),
                        quantidade_dias_juros = jurosDias,
                        valor_juros = Regex.Replace(Convert.ToDecimal(dados.Juros).ToString("F2"), "[^0-9]", String.Empty).PadLeft(17, '0')
                    };
                }
                if (dados.Desconto > 0)
                {
                    // The conditional discount has the fixed type "01" and exactly one entry,
                    // built from desconto_1_ate and valor_desconto_1, while Desconto only decides
                    // whether the block is added. The amount uses the 17-digit cents format.
                    _boletoCobranca.boleto.dado_boleto.desconto = new DTODescontoCondicional
                    {
                        codigo_tipo_desconto = "01",
                        descontos = new List<IDTODescontos>
                        {
                            new DTODescontos{
                                // The discount block takes only the first discount date and
                                // amount. Desconto > 0 requires desconto_1_ate to parse, or this
                                // throws.
                                data_desconto = DateTime.Parse(dados.desconto_1_ate).ToString("yyyy-MM-dd"),
                                valor_desconto = Regex.Replace(Convert.ToDecimal(dados.valor_desconto_1).ToString("F2"), "[^0-9]", String.Empty).PadLeft(17, '0')
                            }
                        }
                    };
                }
            }
            catch (Exception)
            {
                // The error is logged without detail and rethrown unchanged. _boletoCobranca is
                // left as it was assigned before the failing step.
                UAULogger.LogError("Erro no preenchimento do objeto do DTO de boleto.");
                throw;
            }
        }

        /// <summary>
        /// This is the batch version of ConfigurarDadosEnvioBoleto and builds the same fields for
        /// each boleto. The charge standard is reloaded per item, so each boleto gets its own
        /// stage. _padraoCobranca is left holding the last item's value.
        /// </summary>
        public TrinusEmissaoCobrancaAssincrono ConfigurarDadosEnvioBoletoLote(IEnumerable<IBoletoGenericoDto> dadosBoletos)
        {
            // Collects one BoletoLote per input, in input order, and an empty input gives an empty
            // payload. There is no try block here, so any parse or null failure propagates and the
            // items already built are lost.
            List<BoletoLote> boletoLotes = new List<BoletoLote>();

            foreach (var dados in dadosBoletos)
            {
                int multaDias = 1;
                int jurosDias = 1;
                DateTime dataMulta;
                DateTime.TryParse(dados.data_de_multa, out dataMulta);

                // Same day rule as the single builder: a fine date after the due date sets both
                // counts to the gap in days; otherwise both stay 1.
                if (dataMulta.Date > dados.Vencimento.Date)
                {
                    multaDias = (int)(dataMulta.Date - dados.Vencimento.Date).TotalDays;
                    jurosDias = multaDias;
                }


                // Because the standard is loaded per item, one batch can mix stages when its
                // boletos come from different charge standards.
                _padraoCobranca = new PadraoCobranca(dados.CodigoEmpresa, dados.PadraoCobranca);

                // The fields match ConfigurarDadosEnvioBoleto. Amounts, codes and truncation go
                // through the private helpers below, which apply the same rules that the single
                // builder writes inline.
                var boleto = new BoletoLote
                {
                    codigo_canal_operacao = "API",
                    etapa_processo_boleto = _padraoCobranca.ParametroCobranca.Config01_pcb == "1" ? "validacao" : "efetivacao",
                    dado_boleto = new DTODadoBoletoTrinus
                    {
                        descricao_instrumento_cobranca = "boleto",
                        tipo_boleto = "a vista",
                        codigo_carteira = dados.numero_da_carteira,
                        valor_total_titulo = FormatarValor(dados.Valor),
                        codigo_especie = dados.Especie,
                        valor_abatimento = dados.valor_abatimento.ToString(),
                        data_emissao = DateTime.Parse(dados.data_de_emissao).ToString("yyyy-MM-dd"),

                        pagador = new DTOPagadorTrinus
                        {
                            pessoa = new DTOPessoaTrinus
                            {
                                nome_pessoa = dados.Pagador.Nome,
                                tipo_pessoa = new DTOTipoPessoaTrinus
                                {
                                    codigo_tipo_pessoa = dados.Pagador.TipoPessoa == "0" ? "F" : "J",
                                    numero_cadastro_nacional_pessoa_fisica = dados.Pagador.TipoPessoa == "0" ? dados.Pagador.CpfCnpj : "",
                                    numero_cadastro_nacional_pessoa_juridica = dados.Pagador.TipoPessoa == "0" ? "" : dados.Pagador.CpfCnpj,
                                }
                            },
                            endereco = new DTOEnderecoTrinus
                            {
                                nome_bairro = Truncar(dados.Pagador.Bairro, 15),
                                nome_cidade = Truncar(dados.Pagador.Cidade, 20),
                                nome_logradouro = Truncar(dados.Pagador.Endereco, 45),
                                numero_cep = Truncar(dados.Pagador.Cep, 8),
                                sigla_uf = Truncar(dados.Pagador.Uf, 2)
                            }
                        },

                        dados_individuais_boleto = new List<IDTODadosIndividuaisBoletoTrinus>
                            {
                                new DTODadosIndividuaisBoletoTrinus
                                {
                                    // FormatarData gives the due date as yyyy-MM-dd, and
                                    // valor_titulo repeats the total for the single individual
                                    // entry.
                                    data_vencimento = FormatarData(dados.Vencimento),
                                    valor_titulo = FormatarValor(dados.Valor),
                                    texto_seu_numero = dados.nosso_numero,
                                    texto_uso_beneficiario = ""
                                }
                            },

                        instrucao_cobranca = new List<IDTOInstrucaoCobrancaTrinus> { },
                        desconto_expresso = false,

                        recebimento_divergente = new DTORecebimentoDivergenteTrinus
                        {
                            codigo_tipo_autorizacao = "01"
                        }
                    }
                };

                // Adiciona multa caso tenha valor
                if (dados.Multa > 0)
                {
                    // FormatarCodigo strips non-digits and pads, so tipo_de_multa 2 gives "02".
                    // FormatarValor gives the 17-digit cents string.
                    boleto.dado_boleto.multa = new DTOMultaTrinus
                    {
                        codigo_tipo_multa = FormatarCodigo(dados.tipo_de_multa, 2),
                        valor_multa = FormatarValor(dados.Multa),
                        quantidade_dias_multa = multaDias
                    };
                }

                // Adiciona juros caso tenha valor
                if (dados.Juros > 0)
                {
                    // Interest mirrors the fine block and uses the same day count.
                    boleto.dado_boleto.juros = new DTOJurosTrinus
                    {
                        codigo_tipo_juros = FormatarCodigo(dados.tipo_de_juros, 2),
                        quantidade_dias_juros = jurosDias,
                        valor_juros = FormatarValor(dados.Juros)
                    };
                }

                // Adiciona desconto caso tenha valor
                if (dados.Desconto > 0)
                {
                    // One discount entry with the fixed type "01". DateTime.Parse throws on a
                    // desconto_1_ate that does not parse, and because nothing here catches it, the
                    // whole batch is aborted.
                    boleto.dado_boleto.desconto = new DTODescontoCondicional
                    {
                        codigo_tipo_desconto = "01",
                        descontos = new List<IDTODescontos>
                        {
                            new DTODescontos
                            {
                                data_desconto = DateTime.Parse(dados.desconto_1_ate).ToString("yyyy-MM-dd"),
                                valor_desconto = FormatarValor(dados.valor_desconto_1)
                            }
                        }
                    };
                }

                boletoLotes.Add(boleto);
            }

            // The list goes under payload, and that wrapper is what RegistrarAssincrono serializes
            // and posts as one request.
            return new TrinusEmissaoCobrancaAssincrono
            {
                payload = boletoLotes
            };
        }


        // 🔹 Função para formatar valores (ex: "1000.00" → "00000000000100000")
        private string FormatarValor(double valor)
        {
            // The explicit conversion throws OverflowException for NaN, infinity, or values
            // outside decimal's range. F2 rounds to two places before the non-digits are stripped,
            // so 12.345678 becomes "12.35" and then "00000000000001235".
            decimal valorDecimal = (decimal)valor;
            return Regex.Replace(valorDecimal.ToString("F2"), "[^0-9]", String.Empty).PadLeft(17, '0');
        }

        // 🔹 Função para formatar código (ex: "2" → "02")
        private string FormatarCodigo(object codigo, int tamanho)
        {
            // A null codigo throws here. Codes longer than tamanho are not cut: "123" with tamanho
            // 2 stays "123", and "A7" becomes "07".
            string codigoStr = codigo.ToString();
            codigoStr = Regex.Replace(codigoStr, "[^0-9]", String.Empty);
            return codigoStr.PadLeft(tamanho, '0');
        }

        // 🔹 Função para truncar strings (ex: "EXEMPLO DE TEXTO" → "EXEMPLO")
        private string Truncar(string valor, int maxLength)
        {
            // A null valor throws NullReferenceException. Text no longer than maxLength comes back
            // unchanged, so with a limit of 2 "SP" stays "SP" and "SPX" becomes "SP".
            return valor.Length > maxLength ? valor.Substring(0, maxLength) : valor;
        }

        // 🔹 Função para formatar datas (ex: "2025-03-20")
        private string FormatarData(DateTime data)
        {
            // The custom pattern gives a four-digit year, a two-digit month and a two-digit day
            // joined by hyphens. This is the same layout the single builder uses for emission and
            // discount dates.
            return data.ToString("yyyy-MM-dd");
        }

        /// <summary>
        /// Empties the whole shared cache for every client id at once, so the next Autenticar for
        /// any credentials requests a new token.
        /// </summary>
        public void LimparListaAutenticacao()
        {
            lock (_listaAutenticacaoTrinus) _listaAutenticacaoTrinus.Clear();
        }

        /// <summary>
        /// Sends _boletoCobranca to "/boletos". Either 200 or 201 counts as accepted, but only when
        /// the reply carries a numeric id_boleto_individual. Otherwise the result is failure.
        /// </summary>
        public IResultadoBoletoDigital Registrar()
        {
            // This is replaced by Autenticar's result below, so a successful reply returns the
            // same object that authentication produced, with the boleto fields written onto it.
            IResultadoBoletoDigital retorno = new ResultadoBoletoDigital();
            // Declared outside the try so that the error branch and the catch can include the JSON
            // that was sent. It stays empty when the failure happens before serialization.
            string boletoEnviado = string.Empty;
            try
            {
                // Configuration is checked before any token request, so a missing URL or
                // credential returns the configuration message rather than a network error.
                IResultadoBoletoDigital resultadoValidarParametrosAutenticacao = ValidarParametrosAutenticacao();

                if (!resultadoValidarParametrosAutenticacao.Sucesso)
                {
                    return resultadoValidarParametrosAutenticacao;
                }

                // A cached token is reused while it is valid, so this adds a request only on a
                // cache miss or near expiry.
                retorno = Autenticar();

                if (!retorno.Sucesso)
                {
                    return retorno;
                }

                // This forces TLS 1.2 process-wide on ServicePointManager, which affects every
                // other HTTP call in the process.
                this.SetaProtocolosSeguranca();

                // Only _boletoCobranca.boleto is serialized, so the body is the boleto object
                // itself without its wrapper.
                string json = JsonConvert.SerializeObject(_boletoCobranca.boleto, Formatting.None,
                            new JsonSerializerSettings
                            {
                                NullValueHandling = NullValueHandling.Ignore
                            });
                boletoEnviado = json;

                IResultadoBoletoDigital resultado = new ResultadoBoletoDigital();

                var client = new RestClient(InfoAutenticacao.UrlAutenticacao + "/boletos");
                client.Timeout = -1;
                var request = new RestRequest(Method.POST);
                request.AddHeader("Authorization", "Bearer " + InfoAutenticacao.AccessToken);
                request.AddJsonBody(json);
                // RestSharp's Execute reports transport failures through the response instead of
                // throwing. In that case StatusCode is 0 and the flow reaches the error branch
                // below.
                IRestResponse response = client.Execute(request);

                resultado.StatusCode = (int)response.StatusCode;

                // This is always true here, because a failed authentication has already returned,
                // so only the status code decides the branch.
                if (retorno.Sucesso)
                {
                    if (resultado.StatusCode == 201 || resultado.StatusCode == 200)
                    {
                        RespostaTrinusEmissaoCobranca objRetorno = new RespostaTrinusEmissaoCobranca();
                        short banco = 0;
                        string varag = string.Empty;
                        string varco = string.Empty;
                        string vardc = string.Empty;
                        string varcart = string.Empty;
                        string varnum = string.Empty;
                        DateTime dateTimeRetorno = DateTime.Now;
                        int codigoGreat = 0;
                        // The content is parsed only for 200 or 201. Any other status skips
                        // parsing and goes to the error message with the raw body.
                        objRetorno = JsonConvert.DeserializeObject<RespostaTrinusEmissaoCobranca>(response.Content.ToString());
                        // Any id that is missing or not numeric becomes 0, and 0 is treated as
                        // failure.
                        retorno.id_unico = int.TryParse((" " + objRetorno.dado_boleto.dados_individuais_boleto.FirstOrDefault()?.id_boleto_individual + " ").Trim(), out codigoGreat) ? codigoGreat : 0;
                        // A success status without a usable id returns Sucesso false and no msg,
                        // because the error branch below is skipped.
                        if (retorno.id_unico == 0)
                        {
                            retorno.Sucesso = false;
                            return retorno;
                        }
                        else
                        {
                            retorno.id_unico = int.TryParse((" " + objRetorno.dado_boleto.dados_individuais_boleto.FirstOrDefault()?.id_boleto_individual + " ").Trim(), out codigoGreat) ? codigoGreat : 0;
                        }
                        // The " " + x + " " then Trim pattern turns a null field into an empty
                        // string: null concatenates as nothing, which leaves two spaces that Trim
                        // removes. A missing first item gives the same result through the ?.
                        // operator.
                        retorno.nossonumero = (" " + objRetorno.dado_boleto.dados_individuais_boleto.FirstOrDefault()?.numero_nosso_numero + " ").Trim();
                        retorno.linhaDigitavel = (" " + objRetorno.dado_boleto.dados_individuais_boleto.FirstOrDefault()?.numero_linha_digitavel + " ").Trim();
                        retorno.codigo_de_barras = (" " + objRetorno.dado_boleto.dados_individuais_boleto.FirstOrDefault()?.codigo_barras + " ").Trim();
                        // Branch, account and wallet are not in the reply, so they are parsed from
                        // the 44-digit bar code.
                        RetornarDadosDoCodigoBarra(retorno.codigo_de_barras, ref banco, ref varag, ref varco, ref vardc, ref varcart, ref varnum);
                        // The wallet goes into both codigo_da_carteira and numero_da_carteira.
                        // With a bar code shorter than 44 digits, all these fields stay empty.
                        retorno.agencia = varag;
                        retorno.conta = varco;
                        retorno.digito_da_conta = vardc;
                        retorno.codigo_da_carteira = varcart;
                        retorno.numero_da_carteira = varcart;
                        // criado_em keeps the bank's emission text as sent. atualizado_em becomes
                        // that date when it parses under the current culture, and the current time
                        // otherwise.
                        retorno.criado_em = (objRetorno.dado_boleto.data_emissao + " ").Trim();
                        retorno.atualizado_em = DateTime.Now;
                        if (DateTime.TryParse(objRetorno.dado_boleto.data_emissao.ToString(), out dateTimeRetorno))
                        {
                            retorno.atualizado_em = dateTimeRetorno;
                        }
                        // The due date is copied as the bank's text, or null when the reply has no
                        // individual item.
                        retorno.data_de_vencimento = objRetorno.dado_boleto.dados_individuais_boleto.FirstOrDefault()?.data_vencimento;
                        // The bank reports the amount in cents, so 123450 becomes 1234.50. A null
                        // first item throws here.
                        retorno.valor_cobrado = objRetorno.dado_boleto.dados_individuais_boleto.FirstOrDefault().valor_titulo / 100.0;
                        retorno.campo_livre = string.Empty;
                        if (objRetorno.dado_boleto.dados_individuais_boleto.FirstOrDefault()?.codigo_barras != null)
                        {
                            // The campo livre is the last 25 digits of the 44-digit bar code, at
                            // positions 19-43.
                            retorno.campo_livre = (" " + objRetorno.dado_boleto.dados_individuais_boleto.FirstOrDefault()?.codigo_barras.Substring(objRetorno.dado_boleto.dados_individuais_boleto.FirstOrDefault().codigo_barras.Length - 25) + " ").Trim();
                        }
                        // id_hash holds the same individual id as id_unico, kept as text.
                        retorno.id_hash = (" " + objRetorno.dado_boleto.dados_individuais_boleto.FirstOrDefault()?.id_boleto_individual + " ").Trim();

                        // The bank returns 47 bare digits. A different length throws inside the
                        // formatter, so the whole call is reported as an exception.
                        retorno.linhaDigitavel = FormatarLinhaDigitavel(retorno.linhaDigitavel);

                        return retorno;
                    }
                }

                // Reached for any status other than 200 or 201. msg joins the bank's body and the
                // JSON that was sent, and the information log also records that JSON.
                UAULogger.LogInformation("Requisição não foi realizada com sucesso. Objeto " + boletoEnviado);
                retorno.msg = "Erro retornado pelo banco Trinus:" + Environment.NewLine + response.Content.ToString() + Environment.NewLine + "Objeto requisição:" + Environment.NewLine + boletoEnviado;
                retorno.Sucesso = false;
                return retorno;
            }
            catch (Exception erro)
            {
                // Exceptions, such as a typeable line of the wrong length or a null request
                // object, fill Mensagens and leave msg as it was.
                retorno.Sucesso = false;
                retorno.Mensagens.AppendLine("Exceção: Verifique se todos os parâmetros foram informados para a emissão da cobrança.");
                retorno.Mensagens.AppendLine("Erro retornado pelo banco Trinus: ");
                retorno.Mensagens.AppendLine(erro.Message);
                retorno.Mensagens.AppendLine("Objeto requisição:  " + boletoEnviado);

                UAULogger.LogInformation("Exceção 2. Requisição não foi realizada com sucesso. Objeto: " + boletoEnviado);
                return retorno;
            }
        }

        /// <summary>
        /// Posts the whole batch to "/bank-slip/batch". Either 200 or 202 counts as accepted, and
        /// success depends only on getting a numeric FinancialBatchId back. Per-boleto results come
        /// later from ConsultarLotePendente or ConsultarBoletoEmProcessamento.
        /// </summary>
        public IResultadoBoletoDigital RegistrarAssincrono(TrinusEmissaoCobrancaAssincrono boletos)
        {
            IResultadoBoletoDigital retorno = new ResultadoBoletoDigital();
            string boletoEnviado = string.Empty;
            try
            {
                // Same guard sequence as Registrar: the configuration check, then the token, then
                // the TLS settings, all before the body is serialized.
                IResultadoBoletoDigital resultadoValidarParametrosAutenticacao = ValidarParametrosAutenticacao();

                if (!resultadoValidarParametrosAutenticacao.Sucesso)
                {
                    return resultadoValidarParametrosAutenticacao;
                }

                retorno = Autenticar();

                if (!retorno.Sucesso)
                {
                    return retorno;
                }

                this.SetaProtocolosSeguranca();

                // The whole wrapper is serialized, so the body is an object whose payload array
                // holds one entry per boleto, and null optional blocks are left out.
                string json = JsonConvert.SerializeObject(boletos, Formatting.None, new JsonSerializerSettings { NullValueHandling = NullValueHandling.Ignore });
                boletoEnviado = json;

                IResultadoBoletoDigital resultado = new ResultadoBoletoDigital();

                // Batch uploads use a different path from single registration, with the same base
                // URL and bearer token.
                var client = new RestClient(InfoAutenticacao.UrlAutenticacao + "/bank-slip/batch");
                client.Timeout = -1;
                var request = new RestRequest(Method.POST);
                request.AddHeader("Authorization", "Bearer " + InfoAutenticacao.AccessToken);
                request.AddJsonBody(json);
                IRestResponse response = client.Execute(request);

                resultado.StatusCode = (int)response.StatusCode;

                if (retorno.Sucesso)
                {
                    // 202 is accepted here along with 200, while single registration accepts 200
                    // or 201.
                    if (resultado.StatusCode == 202 || resultado.StatusCode == 200)
                    {
                        RespostaTrinusEmissaoCobrancaAssincrono objRetorno = new RespostaTrinusEmissaoCobrancaAssincrono();
                        int codigoGreat = 0;
                        objRetorno = JsonConvert.DeserializeObject<RespostaTrinusEmissaoCobrancaAssincrono>(response.Content.ToString());
                        // Interpolating a null FinancialBatchId gives an empty string, which fails
                        // to parse and becomes 0, and any non-numeric id does the same.
                        retorno.id_unico = int.TryParse($" {objRetorno.FinancialBatchId} ".Trim(), out codigoGreat) ? codigoGreat : 0;

                        // A success status without a numeric batch id returns Sucesso false with
                        // no msg set.
                        if (retorno.id_unico == 0)
                        {
                            retorno.Sucesso = false;
                            return retorno;
                        }

                        // Only the batch id and the current time are returned, because no
                        // per-boleto data exists at this stage.
                        retorno.atualizado_em = DateTime.Now;

                        return retorno;
                    }
                }

                // Any other status, including a transport failure reported as 0, produces a msg
                // with the bank's body and the JSON that was sent.
                UAULogger.LogInformation("Requisição não foi realizada com sucesso. Objeto " + boletoEnviado);
                retorno.msg = "Erro retornado pelo banco Trinus:" + Environment.NewLine + response.Content.ToString() + Environment.NewLine + "Objeto requisição:" + Environment.NewLine + boletoEnviado;
                retorno.Sucesso = false;
                return retorno;
            }
            catch (Exception erro)
            {
                // As in Registrar, the exception text goes only into Mensagens.
                retorno.Sucesso = false;
                retorno.Mensagens.AppendLine("Exceção: Verifique se todos os parâmetros foram informados para a emissão da cobrança.");
                retorno.Mensagens.AppendLine("Erro retornado pelo banco Trinus: ");
                retorno.Mensagens.AppendLine(erro.Message);
                retorno.Mensagens.AppendLine("Objeto requisição:  " + boletoEnviado);

                UAULogger.LogInformation("Exceção 2. Requisição não foi realizada com sucesso. Objeto: " + boletoEnviado);
                return retorno;
            }
        }

        /// <summary>
        /// Inserts separators into a bare 47-digit line: '.' before indexes 5, 15 and 26, and ' '
        /// before 10, 21, 32 and 33. This produces groups of 5.5 5.6 5.6 1 14. Any other length
        /// throws, and the callers' catch blocks turn that into a failure.
        /// </summary>
        public static string FormatarLinhaDigitavel(string linhaDigitavel)
        {
            // A null input throws NullReferenceException at this length check instead of the
            // ArgumentException.
            if (linhaDigitavel.Length != 47)
            {
                throw new ArgumentException("Linha digitável inválida. Deve conter 47 caracteres.");
            }
            string saida = "";
            // Each separator is written before the character at its index. The first ten digits
            // "0123456789" become "01234.56789", the 47 input characters come out as 54, and
            // indexes 32 and 33 give the check digit its own group.
            for (int i = 0; i < linhaDigitavel.Length; i++)
            {
                switch(i)
                {
                    case 5:
                    case 15:
                    case 26:
                        saida += ".";
                        break;
                    case 10:
                    case 21:
                    case 32:
                    case 33:
                        saida += " ";
                        break;
                }
                saida += linhaDigitavel.Substring(i, 1);
            }

            return saida;
        }

        /// <summary>
        /// Rebuilds the 44-digit bar code from a 47-digit typeable line with no separators. The
        /// line's blocks are 0-9, 10-19, 21-30, the general check digit at 32, and 33-46 holding
        /// the due factor and amount. The result is bank+currency (4) + check digit (1) +
        /// factor/amount (14) + the rest of block 1 (5) + block 2 (10) + block 3 (10), which gives
        /// 44.
        /// </summary>
        public static string ConverterLinhaDigitavelParaCodigoBarras(string linhaDigitavel)
        {
            // The input must be the bare 47 digits. A formatted line with dots and spaces is
            // longer and throws here.
            if (linhaDigitavel.Length != 47)
                throw new ArgumentException("Linha digitável inválida. Deve conter 47 caracteres.");

            // Extrair os blocos da linha digitável
            string bloco1 = linhaDigitavel.Substring(0, 9);
            // Characters 9, 20 and 31 are the per-field check digits of the typeable line, and
            // they are skipped here.
            string bloco2 = linhaDigitavel.Substring(10, 10);
            string bloco3 = linhaDigitavel.Substring(21, 10);
            string bloco4 = linhaDigitavel.Substring(32, 1);     // Dígito Verificador Geral
            string bloco5 = linhaDigitavel.Substring(33);     // Fator Vencimento + Valor

            // Reorganizar para formar o código de barras
            return bloco1.Substring(0, 4) + bloco4 + bloco5 + bloco1.Substring(4) + bloco2 + bloco3;
        }

        /// <summary>
        /// Slices a 44-digit bar code at fixed positions: bank 0-2, wallet 19-21, our number 22-30,
        /// branch 31-34, account 35-39, account digit 40. A code shorter than 44 leaves every ref
        /// argument as it came in, which the callers set to empty strings and zero.
        /// </summary>
        private void RetornarDadosDoCodigoBarra(string codigoBarras, ref short banco, ref string agencia, ref string conta, ref string dvConta, ref string carteira, ref string nossoNumero)
        {
            // A null code throws at this length check. Codes longer than 44 are accepted and cut
            // at the same offsets.
            if (codigoBarras.Length < 44)
            {
                return;
            }
            // A non-numeric bank prefix falls back to 341 rather than failing.
            if (!short.TryParse(codigoBarras.Substring(0, 3), out banco))
            {
                banco = 341;
            }
            // None of these slices is checked to be numeric; only the bank prefix is parsed.
            carteira = codigoBarras.Substring(19, 3);
            agencia = codigoBarras.Substring(31, 4);
            conta = codigoBarras.Substring(35, 5);
            dvConta = codigoBarras.Substring(40, 1);
            nossoNumero = codigoBarras.Substring(22, 9);
        }

        /// <summary>
        /// Cancels through a PATCH to "/bank-slip/{id}/cancel", and only 200 counts as success. Any
        /// other reply is matched by substring against the status codes, checked in this order. The
        /// first code found anywhere in the body, even inside other text, picks the message.
        /// </summary>
        public IResultadoBoletoDigital BaixarBoleto(int boleto_id, int banco, string id_guid = null)
        {
            IResultadoBoletoDigital retorno = new ResultadoBoletoDigital();

            try
            {
                IResultadoBoletoDigital resultadoValidarParametrosAutenticacao = ValidarParametrosAutenticacao();

                if (!resultadoValidarParametrosAutenticacao.Sucesso)
                {
                    return resultadoValidarParametrosAutenticacao;
                }

                retorno = Autenticar();

                if (!retorno.Sucesso)
                {
                    // This generic text replaces the msg that Autenticar wrote with the bank's
                    // reply, so that detail remains only in NotificacaoDeErros and Mensagens.
                    retorno.msg = "A autenticação não foi autorizada, verifique as credênciais e tente novamente.";

                    return retorno;
                }

                SetaProtocolosSeguranca();

                IResultadoBoletoDigital resultadoCancelarBoleto = new ResultadoBoletoDigital();

                // The boleto is addressed by boleto_id in the path, and no body is sent, because
                // the PATCH itself requests the cancellation.
                var client = new RestClient($"{InfoAutenticacao.UrlAutenticacao}/bank-slip/{boleto_id}/cancel");
                client.Timeout = -1;
                var request = new RestRequest(Method.PATCH);
                request.AddHeader("Authorization", "Bearer " + InfoAutenticacao.AccessToken);
                IRestResponse response = client.Execute(request);

                resultadoCancelarBoleto.StatusCode = (int)response.StatusCode;

                // The body is kept as text so that the status codes below can be searched for in
                // it.
                var content = response.Content.ToString();

                // Only 200 counts as success. Any other 2xx falls into the status checks below and
                // ends as a failure.
                if (retorno.Sucesso && resultadoCancelarBoleto.StatusCode == 200)
                {
                    retorno.Sucesso = true;
                    return retorno;
                }

                // Every matched status returns Sucesso false, DON included, and each message shows
                // the full body followed by the meaning of the code.
                if (content.Contains("REQ"))
                {
                    retorno.msg = "Alerta retornado pelo banco Trinus:" + Environment.NewLine + response.Content.ToString() + Environment.NewLine + "REQ - Requested - Remessa recebida, aguardando registro por parte da Trinus";
                    retorno.Sucesso = false;
                    return retorno;
                }

                if (content.Contains("REG"))
                {
                    retorno.msg = "Alerta retornado pelo banco Trinus:" + Environment.NewLine + response.Content.ToString() + Environment.NewLine + "REG - Registered - Boleto registrado na CIP, apto para impressão e pagamento";
                    retorno.Sucesso = false;
                    return retorno;
                }

                if (content.Contains("RCA"))
                {
                    retorno.msg = "Alerta retornado pelo banco Trinus:" + Environment.NewLine + response.Content.ToString() + Environment.NewLine + "RCA - Requested cancellation - Cancelamento requisitado junto a Trinus";
                    retorno.Sucesso = false;
                    return retorno;
                }

                if (content.Contains("PCA"))
                {
                    retorno.msg = "Alerta retornado pelo banco Trinus:" + Environment.NewLine + response.Content.ToString() + Environment.NewLine + "PCA - Processing cancellation - Cancelamento sendo processado";
                    retorno.Sucesso = false;
                    return retorno;
                }

                if (content.Contains("PPO"))
                {
                    retorno.msg = "Alerta retornado pelo banco Trinus:" + Environment.NewLine + response.Content.ToString() + Environment.NewLine + "PPO - Processing pay off - Boleto pago. Pagamento sendo creditado na conta corrente do beneficiário;";
                    retorno.Sucesso = false;
                    return retorno;
                }

                if (content.Contains("DON"))
                {
                    retorno.msg = "Alerta retornado pelo banco Trinus:" + Environment.NewLine + response.Content.ToString() + Environment.NewLine + "DON - Done - Boleto pago ou cancelado com sucesso";
                    retorno.Sucesso = false;
                    return retorno;
                }

                if (content.Contains("ERR"))
                {
                    retorno.msg = "Alerta retornado pelo banco Trinus:" + Environment.NewLine + response.Content.ToString() + Environment.NewLine + "ERR - Error - Erro no processamento da remessa, boleto não registrado.";
                    retorno.Sucesso = false;
                    return retorno;
                }

                // No known code was found in the body, so the failure carries only the raw body.
                retorno.msg = "Erro retornado pelo banco Trinus:" + Environment.NewLine + response.Content.ToString();
                retorno.Sucesso = false;
                return retorno;
            }
            catch (Exception erro)
            {
                // msg keeps the value Autenticar set, and the exception text goes to Mensagens.
                retorno.Sucesso = false;
                retorno.Mensagens.AppendLine("Exceção: Verifique se todos os parâmetros foram informados para a emissão da cobrança.");
                retorno.Mensagens.AppendLine("Erro retornado pelo intermediário digital: ");
                retorno.Mensagens.AppendLine(erro.Message);
                return retorno;
            }
        }

        /// <summary>
        /// The beneficiary id is the branch followed directly by the account. The page parameter is
        /// sent empty, and only the first boleto of the first page is read. An empty result list
        /// throws, and the catch reports that as an error.
        /// </summary>
        public IResultadoBoletoDigital ConsultarBaixa(long boleto_id, long baixa_id, string agencia = null, string conta_corrente = null, string carteira = null, string nosso_numero = null)
        {
            IResultadoBoletoDigital retorno = new ResultadoBoletoDigital();
            // These three values are checked before any authentication, so a missing one returns
            // without touching the token cache. nosso_numero is not checked, and an empty value
            // goes into the query as it is.
            if (string.IsNullOrWhiteSpace(agencia) || string.IsNullOrWhiteSpace(conta_corrente) || string.IsNullOrWhiteSpace(carteira))
            {
                retorno.msg = "Informações do beneficiário não localizadas";
                retorno.Sucesso = false;
                return retorno;
            }
            try
            {
                IResultadoBoletoDigital resultadoValidarParametrosAutenticacao = ValidarParametrosAutenticacao();

                if (!resultadoValidarParametrosAutenticacao.Sucesso)
                {
                    return resultadoValidarParametrosAutenticacao;
                }

                retorno = Autenticar();

                if (!retorno.Sucesso)
                {
                    return retorno;
                }

                SetaProtocolosSeguranca();

                IResultadoBoletoDigital resultado = new ResultadoBoletoDigital();

                // Null values interpolate as empty text, and the branch and account are joined
                // with no separator, so branch "1234" and account "56789" give
                // beneficiario_id=123456789.
                var client = new RestClient($"{InfoAutenticacao.UrlAutenticacao}/boletos?beneficiario_id={agencia}{conta_corrente}&codigo_carteira={carteira}&nosso_numero={nosso_numero}&page=");
                client.Timeout = -1;
                var request = new RestRequest(Method.GET);
                request.AddHeader("Authorization", "Bearer " + InfoAutenticacao.AccessToken);
                IRestResponse response = client.Execute(request);

                resultado.StatusCode = (int)response.StatusCode;

                // Only 200 is parsed; any other status returns the raw body in msg.
                if (retorno.Sucesso && resultado.StatusCode == 200)
                {
                    IList<RespostaCobrancaBoletoDigital> retornoBoletos = new List<RespostaCobrancaBoletoDigital>();
                    DTOConsultaTrinus retornoTrinus = JsonConvert.DeserializeObject<DTOConsultaTrinus>(response.Content);
                    var dataRetorno = retornoTrinus.data.FirstOrDefault();
                    var pagamento = dataRetorno.dado_boleto.pagamentos_cobranca.FirstOrDefault();
                    var item = dataRetorno.dado_boleto.dados_individuais_boleto.FirstOrDefault();
                    // The result carries only the first individual item's overall status and the
                    // emission date, and Sucesso is set to true explicitly.
                    retorno.status = item.situacao_geral_boleto;
                    retorno.criado_em = dataRetorno.dado_boleto.data_emissao;
                    retorno.Sucesso = true;

                    return retorno;
                }
                retorno.msg = "Erro retornado pelo banco Trinus:" + Environment.NewLine + response.Content.ToString();
                retorno.Sucesso = false;
                return retorno;
            }
            catch (Exception erro)
            {
                retorno.Sucesso = false;
                retorno.Mensagens.AppendLine("Exceção: Verifique se todos os parâmetros foram informados para a emissão da cobrança.");
                retorno.Mensagens.AppendLine("Erro retornado pelo intermediário digital: ");
                retorno.Mensagens.AppendLine(erro.Message);
                return retorno;
            }
        }

        /// <summary>
        /// Asks for boletos discharged within a single day, using the same date for both start and
        /// end. Only entries with paid set to true are kept. An authentication failure or a
        /// reply other than 200 yields an empty list with no error reported; an exception during
        /// the query is rethrown to the caller.
        /// </summary>
        public List<RespostaCobrancaBoletoDigital> ConsultarCobranca(int page, string conta, DateTime movimentacao)
        {
            IResultadoBoletoDigital resultado = new ResultadoBoletoDigital();
            List<RespostaCobrancaBoletoDigital> resultadoCobranca = new List<RespostaCobrancaBoletoDigital>();

            try
            {
                // When validation fails, resultado keeps its default Sucesso. In that case the
                // request is skipped only if that default is false.
                if (ValidarParametrosAutenticacao().Sucesso)
                {
                    resultado = Autenticar();
                }

                if (resultado.Sucesso)
                {
                    // This query goes through the EnviarJson helper with the full URL and TLS 1.2
                    // instead of a RestClient built here.
                    RestRequest request = new RestRequest(Method.GET);
                    request.AddHeader("Authorization", "Bearer " + InfoAutenticacao.AccessToken);

                    // A single movimentacao value fills both ends of the period with the same
                    // yyyy-MM-dd text.
                    string endpoint = InfoAutenticacao.UrlAutenticacao + "/bank-slip/discharged/period/" + movimentacao.ToString("yyyy-MM-dd") + "/" + movimentacao.ToString("yyyy-MM-dd");

                    _resultadoWeb = _requestHttp.EnviarJson(request, endpoint, SecurityProtocolType.Tls12);

                    // Any status other than 200 leaves the list empty, with no message.
                    if (resultado.Sucesso && _resultadoWeb.StatusCode == 200)
                    {
                        // paid == true keeps only entries explicitly marked as paid. ConverterDTO
                        // then converts the remaining entries one by one, in the bank's order.
                        IList<RespostaCobrancaBoletoDigitalTrinus> retornoTrinus = JsonConvert.DeserializeObject<IList<RespostaCobrancaBoletoDigitalTrinus>>(_resultadoWeb.Texto).Where(r => r.paid == true).ToList();
                        foreach (var cobrancaPaga in retornoTrinus)
                        {
                            RespostaCobrancaBoletoDigital cobrancaEncontrada = ConverterDTO.ConverterParaRespostaCobrancaBoletoDigital(cobrancaPaga);
                            resultadoCobranca.Add(cobrancaEncontrada);
                        }
                    }
                }
            }
            catch (Exception)
            {
                resultado.Sucesso = false;
                throw;
            }

            return resultadoCobranca;
        }

        /// <summary>
        /// Looks up one boleto inside a batch by its "seu número" (erpSystemCodes). A null return
        /// means failure, with the reason given in mensagemErro. A non-null result may still carry
        /// Sucesso false when the record id is 0. A status code other than 200 also gives null, but
        /// with an empty message.
        /// </summary>
        public IResultadoBoletoDigital ConsultarBoletoEmProcessamento(string numeroLote, string seuNumero, out string mensagemErro)
        {
            // A fresh result with the default Sucesso. Autenticar replaces it when validation
            // passes, and the authentication branch below depends on that value.
            IResultadoBoletoDigital resultado = new ResultadoBoletoDigital();
            mensagemErro = "";
            try
            {
                if (ValidarParametrosAutenticacao().Sucesso)
                {
                    resultado = Autenticar();
                }

                if (resultado.Sucesso)
                {
                    RestRequest request = new RestRequest(Method.GET);
                    request.AddHeader("Authorization", "Bearer " + InfoAutenticacao.AccessToken);

                    // The whole batch is fetched and searched locally, so one lookup costs one
                    // request however many boletos the batch holds.
                    string endpoint = InfoAutenticacao.UrlAutenticacao + "/bank-slip/batch/" + numeroLote;

                    _resultadoWeb = _requestHttp.EnviarJson(request, endpoint, SecurityProtocolType.Tls12);

                    if (resultado.Sucesso && _resultadoWeb.StatusCode == 200)
                    {
                        List<RespostaCobrancaBoletoDigitalTrinus> retornoErp = JsonConvert.DeserializeObject<List<RespostaCobrancaBoletoDigitalTrinus>>(_resultadoWeb.Texto);
                        // Find returns the first entry whose erpSystemCodes equals seuNumero
                        // exactly, using ordinal comparison.
                        var registroTrinus = retornoErp.Find(item => item.erpSystemCodes == seuNumero);

                        if (registroTrinus == null)
                        {
                            mensagemErro = "O boleto " + seuNumero + " do lote " + numeroLote + " não foi registrado na Trinus. Tente registrar novamente.";
                            resultado.Sucesso = false;
                            return null;
                        }

                        // Only REG, PCA and any unknown status pass through. Every other listed
                        // status becomes a blocking message.
                        mensagemErro = TratarStateTypeRetornoTrinus(registroTrinus.stateType, seuNumero, numeroLote);

                        if (!string.IsNullOrEmpty(mensagemErro))
                        {
                            resultado.Sucesso = false;
                            return null;
                        }

                        short banco = 0;
                        string varag = string.Empty;
                        string varco = string.Empty;
                        string vardc = string.Empty;
                        string varcart = string.Empty;
                        string varnum = string.Empty;
                        DateTime dateTimeRetorno = DateTime.Now;
                        int codigoGreat = 0;
                        // With an id of 0, mensagemErro stays empty, and only Sucesso on the
                        // returned object signals the problem.
                        resultado.id_unico = int.TryParse($" {registroTrinus.financialRecordId} ".Trim(), out codigoGreat) ? codigoGreat : 0;
                        if (resultado.id_unico == 0)
                        {
                            resultado.Sucesso = false;
                            return resultado;
                        }
                        resultado.nossonumero = registroTrinus.erpSystemCodes;
                        // The raw line is stored first and converted to a bar code, and only at
                        // the end is it formatted with separators, because the conversion needs
                        // the bare 47 digits.
                        resultado.linhaDigitavel = registroTrinus.barcode25InterleavedCode;
                        // The batch reply gives only the typeable line, so the bar code is rebuilt
                        // from it to get the account data.
                        resultado.codigo_de_barras = ConverterLinhaDigitavelParaCodigoBarras(registroTrinus.barcode25InterleavedCode);
                        RetornarDadosDoCodigoBarra(resultado.codigo_de_barras, ref banco, ref varag, ref varco, ref vardc, ref varcart, ref varnum);
                        resultado.agencia = varag;
                        resultado.conta = varco;
                        resultado.digito_da_conta = vardc;
                        resultado.codigo_da_carteira = varcart;
                        resultado.numero_da_carteira = varcart;
                        // criado_em is the registration date as text. atualizado_em becomes that
                        // date when its text parses, and the current time otherwise.
                        resultado.criado_em = $"{registroTrinus.registrationDate}".Trim();
                        resultado.atualizado_em = DateTime.Now;
                        if (DateTime.TryParse(registroTrinus.registrationDate.ToString(), out dateTimeRetorno))
                        {
                            resultado.atualizado_em = dateTimeRetorno;
                        }
                        // The due date becomes text through ToString, so its layout depends on the
                        // value's type and the current culture.
                        resultado.data_de_vencimento = registroTrinus.invoiceDueDate.ToString();
                        // documentAmount is copied as it arrives, unlike Registrar, which divides
                        // valor_titulo by 100.
                        resultado.valor_cobrado = registroTrinus.documentAmount;
                        resultado.status = registroTrinus.stateType;
                        resultado.campo_livre = string.Empty;
                        if (resultado.codigo_de_barras != null)
                        {
                            resultado.campo_livre = resultado.codigo_de_barras.Substring(resultado.codigo_de_barras.Length - 25);
                        }
                        // id_hash here is financialNumber, while Registrar stores the individual
                        // boleto id there.
                        resultado.id_hash = registroTrinus.financialNumber;

                        // A line that is not 47 characters long throws here, and the catch then
                        // returns null with the technical message.
                        resultado.linhaDigitavel = FormatarLinhaDigitavel(resultado.linhaDigitavel);

                        return resultado;
                    }
                }
                else
                {
                    // Reached when Autenticar ran and failed, or when validation failed and the
                    // default Sucesso was false.
                    mensagemErro = "Não foi possível realizar a autenticação com a Trinus. Tente novamente.";
                    return null;
                }
            }
            catch (Exception)
            {
                mensagemErro = "Erro técnico ao realizar a consulta do boleto em processamento.";
                resultado.Sucesso = false;
            }

            // Reached after a status other than 200, with mensagemErro empty, or after the catch,
            // with the technical message.
            return null;
        }

        /// <summary>
        /// Maps every boleto in a batch, and the first blocking status aborts the whole batch with
        /// null. Boletos with record id 0 are left out and only set mensagemErro, so the list can
        /// come back non-empty with a message still set by the last such boleto.
        /// </summary>
        public List<ResultadoBoletoDigital> ConsultarLotePendente(string numeroLote, out string mensagemErro)
        {
            IResultadoBoletoDigital resultado = new ResultadoBoletoDigital();
            // Replaced by a new instance for each boleto, so every list entry is a separate
            // object.
            ResultadoBoletoDigital resultadoCobranca = new ResultadoBoletoDigital();
            var retornos = new List<ResultadoBoletoDigital>();
            mensagemErro = "";
            try
            {
                if (ValidarParametrosAutenticacao().Sucesso)
                {
                    resultado = Autenticar();
                }

                if (resultado.Sucesso)
                {
                    RestRequest request = new RestRequest(Method.GET);
                    request.AddHeader("Authorization", "Bearer " + InfoAutenticacao.AccessToken);

                    string endpoint = InfoAutenticacao.UrlAutenticacao + "/bank-slip/batch/" + numeroLote;

                    _resultadoWeb = _requestHttp.EnviarJson(request, endpoint, SecurityProtocolType.Tls12);

                    if (resultado.Sucesso && _resultadoWeb.StatusCode == 200)
                    {
                        IList<RespostaCobrancaBoletoDigitalTrinus> retornoErp = JsonConvert.DeserializeObject<IList<RespostaCobrancaBoletoDigitalTrinus>>(_resultadoWeb.Texto);

                        // Entries are handled in the bank's order. The first blocking status
                        // returns null and discards the entries already mapped.
                        foreach (var loteBoleto in retornoErp)
                        {
                            string mensagemStatus = TratarStateTypeRetornoTrinus(loteBoleto.stateType, loteBoleto.erpSystemCodes, numeroLote);
                            if (!string.IsNullOrEmpty(mensagemStatus))
                            {
                                mensagemErro = mensagemStatus;
                                resultado.Sucesso = false;
                                return null;
                            }

                            resultadoCobranca = new ResultadoBoletoDigital();
                            short banco = 0;
                            string varag = string.Empty;
                            string varco = string.Empty;
                            string vardc = string.Empty;
                            string varcart = string.Empty;
                            string varnum = string.Empty;
                            DateTime dateTimeRetorno = DateTime.Now;
                            int codigoGreat = 0;
                            resultadoCobranca.id_unico = int.TryParse($" {loteBoleto.financialRecordId} ".Trim(), out codigoGreat) ? codigoGreat : 0;
                            if (resultadoCobranca.id_unico == 0)
                            {
                                mensagemErro = "O boleto " + loteBoleto.erpSystemCodes + " do lote " + numeroLote + " não foi registrado na Trinus.";
                            }
                            else
                            {
                                resultadoCobranca.nossonumero = loteBoleto.erpSystemCodes;
                                resultadoCobranca.linhaDigitavel = loteBoleto.barcode25InterleavedCode;
                                // A typeable line of the wrong length throws here or at the
                                // formatting below. The catch then discards the whole list and
                                // returns null with the technical message.
                                resultadoCobranca.codigo_de_barras = ConverterLinhaDigitavelParaCodigoBarras(loteBoleto.barcode25InterleavedCode);
                                RetornarDadosDoCodigoBarra(resultadoCobranca.codigo_de_barras, ref banco, ref varag, ref varco, ref vardc, ref varcart, ref varnum);
                                resultadoCobranca.agencia = varag;
                                resultadoCobranca.conta = varco;
                                resultadoCobranca.digito_da_conta = vardc;
                                resultadoCobranca.codigo_da_carteira = varcart;
                                resultadoCobranca.numero_da_carteira = varcart;
                                resultadoCobranca.criado_em = $"{loteBoleto.registrationDate}".Trim();
                                resultadoCobranca.atualizado_em = DateTime.Now;
                                if (DateTime.TryParse(loteBoleto.registrationDate.ToString(), out dateTimeRetorno))
                                {
                                    resultadoCobranca.atualizado_em = dateTimeRetorno;
                                }
                                resultadoCobranca.data_de_vencimento = loteBoleto.invoiceDueDate.ToString();
                                // The amount is copied without conversion, as in
                                // ConsultarBoletoEmProcessamento.
                                resultadoCobranca.valor_cobrado = loteBoleto.documentAmount;
                                resultadoCobranca.status = loteBoleto.stateType;
                                resultadoCobranca.campo_livre = string.Empty;
                                if (resultadoCobranca.codigo_de_barras != null)
                                {
                                    resultadoCobranca.campo_livre = resultadoCobranca.codigo_de_barras.Substring(resultadoCobranca.codigo_de_barras.Length - 25);
                                }
                                resultadoCobranca.id_hash = loteBoleto.financialNumber;

                                resultadoCobranca.linhaDigitavel = FormatarLinhaDigitavel(resultadoCobranca.linhaDigitavel);

                                retornos.Add(resultadoCobranca);
                            }
                        }

                        // The list is returned even when empty, which happens for an empty batch
                        // or when every boleto had an id of 0.
                        return retornos;
                    }
                }
                else
                {
                    // An authentication failure returns null with this message. A status other
                    // than 200 instead falls through to the final return null, with mensagemErro
                    // empty.
                    mensagemErro = "Não foi possível realizar a autenticação com a Trinus. Tente novamente.";
                    return null;
                }
            }
            catch (Exception)
            {
                mensagemErro = "Erro técnico ao realizar a consulta dos lotes em processamento.";
                resultado.Sucesso = false;
            }

            return null;
        }

        /// <summary>
        /// Returns an empty string for statuses that allow the boleto to be used, such as REG and
        /// PCA, or for any unknown code. Otherwise it returns a user message. 444 is the bank code
        /// written into these messages.
        /// </summary>
        public string TratarStateTypeRetornoTrinus(string stateType, string seuNumero, string numeroLote)
        {
            // Codes are compared with exact, case-sensitive equality. A lower-case or padded code,
            // or null, falls through to the empty string and is treated as usable.
            if (stateType == "ERR")
            {
                return "O boleto " + seuNumero + " do banco 444 - Trinus, lote " + numeroLote + " não foi registrado na Trinus. Tente registrar novamente na tela de contas a receber.";
            }
            else if (stateType == "REQ")
            {
                return "O boleto " + seuNumero + " do banco 444 - Trinus, lote " + numeroLote + " está pendente de registro por parte da Trinus. Aguarde alguns minutos e tente consultar novamente.";
            }
            else if (stateType == "RCA")
            {
                return "O boleto " + seuNumero + " do banco 444 - Trinus, lote " + numeroLote + " teve o cancelamento requisitado junto a Trinus.";
            }
            else if (stateType == "PPO")
            {
                return "O boleto " + seuNumero + " do banco 444 - Trinus, lote " + numeroLote + " já foi pago. Pagamento sendo creditado na conta corrente do beneficiário.";
            }
            else if (stateType == "DON")
            {
                return "O boleto " + seuNumero + " do banco 444 - Trinus, lote " + numeroLote + " foi pago ou cancelado com sucesso (ver data de pagamento ou data de cancelamento para determinar o contexto de conclusão)";
            }

            return "";
        }

        /// <summary>
        /// Only the new due date is sent, formatted yyyy-MM-dd. The other parameters take no part
        /// in the request.
        /// </summary>
        public IResultadoBoletoDigital AlterarDataVencimentoBoleto(int boleto_id, int banco, string conta_corrente, string carteira, string nosso_numero, string nova_data, double valor_corrigido, string bankSlipId = null, decimal valorJuros = 0, decimal valorMulta = 0, decimal valorDesconto = 0)
        {
            IResultadoBoletoDigital retorno = new ResultadoBoletoDigital();

            try
            {
                IResultadoBoletoDigital resultadoValidarParametrosAutenticacao = ValidarParametrosAutenticacao();

                if (!resultadoValidarParametrosAutenticacao.Sucesso)
                {
                    return resultadoValidarParametrosAutenticacao;
                }

                retorno = Autenticar();

                if (!retorno.Sucesso)
                {
                    return retorno;
                }


                SetaProtocolosSeguranca();

                IResultadoBoletoDigital resultado = new ResultadoBoletoDigital();

                // The boleto is addressed only by boleto_id in the path.
                var client = new RestClient($"{InfoAutenticacao.UrlAutenticacao}/bank-slip/{boleto_id}/invoice-due-date");
                client.Timeout = -1;
                var request = new RestRequest(Method.PATCH);
                request.AddHeader("Authorization", "Bearer " + InfoAutenticacao.AccessToken);
                // nova_data is parsed with DateTime.Parse under the current culture and written
                // back as yyyy-MM-dd. Text that does not parse throws into the catch, which
                // reports it in Mensagens.
                var jsonBody = JsonConvert.SerializeObject(new { invoice_due_date = DateTime.Parse(nova_data).ToString("yyyy-MM-dd") });
                request.AddJsonBody(jsonBody);
                IRestResponse response = client.Execute(request);

                resultado.StatusCode = (int)response.StatusCode;

                // Only 200 counts as success; the body of any other reply goes into msg.
                if (retorno.Sucesso && resultado.StatusCode == 200)
                {
                    retorno.Sucesso = true;
                    return retorno;
                }
                retorno.msg = "Erro retornado pelo banco Trinus:" + Environment.NewLine + response.Content.ToString();
                retorno.Sucesso = false;
                return retorno;
            }
            catch (Exception erro)
            {
                retorno.Sucesso = false;
                retorno.Mensagens.AppendLine("Exceção: Verifique se todos os parâmetros foram informados para a emissão da cobrança.");
                retorno.Mensagens.AppendLine("Erro retornado pelo intermediário digital: ");
                retorno.Mensagens.AppendLine(erro.Message);
                return retorno;
            }
        }

        /// <summary>
        /// Sends a corrected amount for one boleto with a PATCH to its document-amount path, after
        /// the same configuration check, token and TLS steps as the other calls. Only 200 is
        /// success. Other replies put the bank's body in msg, and exceptions go to Mensagens.
        /// </summary>
        public IResultadoBoletoDigital AlterarValorBoleto(int boleto_id, double valor_corrigido)
        {
            IResultadoBoletoDigital retorno = new ResultadoBoletoDigital();

            try
            {
                IResultadoBoletoDigital resultadoValidarParametrosAutenticacao = ValidarParametrosAutenticacao();

                if (!resultadoValidarParametrosAutenticacao.Sucesso)
                {
                    return resultadoValidarParametrosAutenticacao;
                }

                retorno = Autenticar();

                if (!retorno.Sucesso)
                {
                    return retorno;
                }

                SetaProtocolosSeguranca();

                IResultadoBoletoDigital resultado = new ResultadoBoletoDigital();

                var client = new RestClient($"{InfoAutenticacao.UrlAutenticacao}/bank-slip/{boleto_id}/document-amount");
                client.Timeout = -1;
                var request = new RestRequest(Method.PATCH);
                request.AddHeader("Authorization", "Bearer " + InfoAutenticacao.AccessToken);
                // Amount in cents, padded to 17 digits. For example, 1234.5 becomes
                // "00000000000123450". The double is rounded by the format, not truncated.
                var jsonBody = JsonConvert.SerializeObject(new { document_amount = (valor_corrigido * 100).ToString("00000000000000000") });
                request.AddJsonBody(jsonBody);
                IRestResponse response = client.Execute(request);

                resultado.StatusCode = (int)response.StatusCode;

                if (retorno.Sucesso && resultado.StatusCode == 200)
                {
                    retorno.Sucesso = true;
                    return retorno;
                }
                retorno.msg = "Erro retornado pelo banco Trinus:" + Environment.NewLine + response.Content.ToString();
                retorno.Sucesso = false;
                return retorno;
            }
            catch (Exception erro)
            {
                retorno.Sucesso = false;
                retorno.Mensagens.AppendLine("Exceção: Verifique se todos os parâmetros foram informados para a emissão da cobrança.");
                retorno.Mensagens.AppendLine("Erro retornado pelo intermediário digital: ");
                retorno.Mensagens.AppendLine(erro.Message);
                return retorno;
            }
        }

        /// <summary>
        /// Calls the bank's "/simulation" pay-off endpoint for the given financial record. Only 201
        /// or 204 counts as success.
        /// </summary>
        public IResultadoBoletoDigital NotificarPagamento(string hashId, DateTime dataPagamento, decimal valor, decimal valorJuros = 0, decimal valorMulta = 0, decimal valorAbatimento = 0, decimal valorDesconto = 0)
        {
            IResultadoBoletoDigital retorno = new ResultadoBoletoDigital();

            try
            {
                IResultadoBoletoDigital resultadoValidarParametrosAutenticacao = ValidarParametrosAutenticacao();

                if (!resultadoValidarParametrosAutenticacao.Sucesso)
                {
                    return resultadoValidarParametrosAutenticacao;
                }

                retorno = Autenticar();

                if (!retorno.Sucesso)
                {
                    return retorno;
                }

                this.SetaProtocolosSeguranca();

                IResultadoBoletoDigital resultado = new ResultadoBoletoDigital();

                // hashId goes straight into the path as the financial record identifier.
                var client = new RestClient($"{InfoAutenticacao.UrlAutenticacao}/simulation/bank-slip/financial-record/{hashId}/pay-off");
                client.Timeout = -1;
                var request = new RestRequest(Method.PATCH);
                request.AddHeader("Authorization", "Bearer " + InfoAutenticacao.AccessToken);
                // RestSharp serializes this anonymous object, so the amounts go as plain decimals
                // and the date as a DateTime, not as the 17-digit cents strings used for
                // registration.
                request.AddJsonBody(new
                {
                    payment_date = dataPagamento,
                    value = valor,
                    interest_value = valorJuros,
                    fine_value = valorMulta,
                    deduct_value = valorAbatimento,
                    discount_value = valorDesconto
                });

                IRestResponse response = client.Execute(request);

                resultado.StatusCode = (int)response.StatusCode;

                if (retorno.Sucesso)
                {
                    // 201 or 204 is success. 200 is not accepted here and ends as a failure with
                    // the body in msg.
                    if (resultado.StatusCode == 201 || resultado.StatusCode == 204)
                    {
                        retorno.Sucesso = true;
                        return retorno;
                    }
                }
                retorno.msg = "Erro retornado pelo banco Trinus:" + Environment.NewLine + response.Content.ToString();
                retorno.Sucesso = false;
                return retorno;
            }
            catch (Exception erro)
            {
                retorno.Sucesso = false;
                retorno.Mensagens.AppendLine("Exceção: Verifique se todos os parâmetros foram informados para a emissão da cobrança.");
                retorno.Mensagens.AppendLine("Erro retornado pelo intermediário digital: ");
                retorno.Mensagens.AppendLine(erro.Message);
                return retorno;
            }
        }

        /// <summary>
        /// Sets two process-wide ServicePointManager values: TLS 1.2 only, and Expect100Continue
        /// true, so POST and PATCH requests can send the Expect header and wait for the server's
        /// go-ahead before sending the body. ObterToken applies the same pair itself before the
        /// token request.
        /// </summary>
        private void SetaProtocolosSeguranca()
        {
            ServicePointManager.Expect100Continue = true;
            ServicePointManager.SecurityProtocol = SecurityProtocolType.Tls12;
        }

        /// <summary>
        /// The auth host is derived from the boletos URL by swapping "ms-boletos" for "ms-auth". A
        /// URL without that segment is posted to unchanged. The claims (exp, entityId) are read
        /// from the decoded JWT payload, and the raw token and refresh token are kept alongside
        /// them.
        /// </summary>
        private AutenticacaoTrinus ObterToken(string UrlAutenticacao, string ClientId, string ClientSecret)
        {
            // DecodificaTokenJWT on this helper turns the JWT into readable text, which is then
            // trimmed to its payload for the claims parse below.
            Token tokenUau = new Token();

            ServicePointManager.Expect100Continue = true;
            ServicePointManager.SecurityProtocol = SecurityProtocolType.Tls12;

            // The boletos base URL is turned into the auth URL by a plain text replacement.
            var client = new RestClient(UrlAutenticacao.Replace("ms-boletos", "ms-auth"));
            client.Timeout = -1;
            var request = new RestRequest(Method.POST);
            // The body carries client_id and client_secret as JSON, and no Authorization header is
            // sent on this call.
            request.AddHeader("Content-Type", "application/json");
            request.AddJsonBody(new { client_id = ClientId, client_secret = ClientSecret });
            IRestResponse response = client.Execute(request);
            AutenticacaoTrinus retorno = new AutenticacaoTrinus();

            // A non-JSON body makes this throw, and an empty body leaves tokenTrinus null so the
            // next line throws. Either way, Autenticar's catch reports the failure.
            var tokenTrinus = JsonConvert.DeserializeObject<RetornoAutenticacaoTrinus>(response.Content);

            // An empty token stores the raw response body in msg, which Autenticar shows to the
            // user.
            if (tokenTrinus.Token == null || tokenTrinus.Token == String.Empty)
            {
                retorno.msg = response.Content;
            }
            else
            {
                string tokenDecodificado = tokenUau.DecodificaTokenJWT(tokenTrinus.Token);

                // The payload JSON becomes a new AutenticacaoTrinus that replaces the one created
                // above, and the deserializer ignores claims that have no matching property.
                retorno = JsonConvert.DeserializeObject<AutenticacaoTrinus>(RemoverHeaderTokenDecodificado(tokenDecodificado));
                retorno.token = tokenTrinus.Token;
                retorno.refreshToken = tokenTrinus.RefreshToken;
            }

            return retorno;
        }

        /// <summary>
        /// Keeps the text after the '.' that follows the first JSON object (two braces counted), so
        /// a decoded "header.payload" string becomes just the payload. If no such '.' is found, the
        /// input comes back unchanged. The search is not stopped after a match, so a later '.' seen
        /// while the count is still 2 would win over an earlier one.
        /// </summary>
        private string RemoverHeaderTokenDecodificado(string json)
        {
            // Worked example: for {"a":1}.{"exp":9} the braces at 0 and 6 bring the count to 2 and
            // the '.' at 7 matches, giving {"exp":9}. The payload's own '{' then raises the count
            // to 3, so no later '.' matches.
            int contador = 0;
            string jsonSemHeader = string.Empty;
            for (int i = 0; i < json.Length; i++)
            {
                if (json[i] == '{' || json[i] == '}')
                    contador++;

                // The count reaches 2 once the first object's '{' and '}' have been seen. This
                // holds only while the header holds no nested braces.
                if (contador == 2 && json[i] == '.')
                {
                    jsonSemHeader = json.Substring(i + 1);
                }
            }

            // Text with no qualifying '.' is returned whole, and ObterToken then parses all of it
            // as the claims.
            if (string.IsNullOrEmpty(jsonSemHeader))
                return json;

            return jsonSemHeader;
        }
    }
}
