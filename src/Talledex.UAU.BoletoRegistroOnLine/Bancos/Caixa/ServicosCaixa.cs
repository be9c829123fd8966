/*
 * Builds one request envelope for a bank boleto web service from an IBoletoGenerico, sends it, and
 * turns the reply into an IRetorno with a registration status. All building happens in the
 * constructor. PreencherBoleto fills the header, including the hash from GerarAutenticacao. It
 * then calls PreencherDados, which picks Inclusao, Alteracao or Baixa from TipoOperacao and fills
 * the matching request. The overrides give the base ServicoBoleto the built envelope, its
 * serialized text, the endpoint, the action name and the reply parsing, and EnviarBoleto saves the
 * sent content as an XML file and attaches the accumulated LogsInfo text to the result.
 */
using System;
using System.Collections.Generic;
using System.Diagnostics;
using System.Linq;
using System.Linq.Expressions;
using System.Net;
using System.Net.NetworkInformation;
using System.Net.Sockets;
using Talledex.UAU.BoletoRegistroOnLine.Bancos.Caixa.ObjetoDeValor;
using Talledex.UAU.BoletoRegistroOnLine.Bancos.Servicos;
using Talledex.UAU.BoletoRegistroOnLine.Bibliotecas;
using Talledex.UAU.BoletoRegistroOnLine.Registros.Interface;
using Talledex.UAU.BoletoRegistroOnLine.Retornos;
using Talledex.UAU.BoletoRegistroOnLine.Retornos.Interface;
using Talledex.UAU.BoletoRegistroOnLine.Utilitarios.XML;
using static Talledex.UAU.BoletoRegistroOnLine.Bancos.ServicosWebservice;
using static Talledex.UAU.BoletoRegistroOnLine.Registros.Interface.IArquivo;
using static Talledex.UAU.BoletoRegistroOnLine.Registros.Interface.IBoletoGenerico;

namespace Talledex.UAU.BoletoRegistroOnLine.Bancos.Caixa
{
    /// <summary>
    /// Each instance is tied to one boleto and one operation. The envelope is built once in the
    /// constructor, and nothing in this class rebuilds it afterwards.
    /// </summary>
    public class ServicosCaixa : ServicoBoleto
    {
        /// <summary>
        /// Starts as an empty Retorno so the finally block in EnviarBoleto has an object to attach
        /// logs to, even when EnviarXML throws before a result is assigned.
        /// </summary>
        private IRetorno _retorno;
        private IBoletoGenerico boletoGenerico;
        private Envelope envelope;
        /// <summary>
        /// The ServicoEntrada taken from the new envelope; the Preencher methods write the header
        /// and data through it.
        /// </summary>
        private ServicoEntrada boleto;
        
        

        /// <summary>
        /// Because all request building runs here, an unsupported TipoOperacao or a null
        /// Beneficiario makes construction throw before anything is sent.
        /// </summary>
        public ServicosCaixa(IBoletoGenerico boletoGenerico)
        {
            _retorno = new Retorno();
            this.boletoGenerico = boletoGenerico;
            PreencherBoleto();
        }

        /// <summary>
        /// Authentication is computed before PreencherDados runs, so GerarAutenticacao's own
        /// operation switch is the first to reject an unknown TipoOperacao; every header value is
        /// also written to LogsInfo for the error text built in EnviarBoleto.
        /// </summary>
        private void PreencherBoleto() {

            envelope = new Envelope();
            boleto = envelope.Body.ServicoEntrada;
            
            LogsInfo.AppendLine("INFORMAÇÕES DE AUTENTICAÇÃO BOLETO: " + this.boletoGenerico.NossoNumero);
            // Version 2.1 is the default and 3.2 is used for hybrid boletos; on Inclusao the
            // title's Tipo is set to HIBRIDO under the same condition.
            boleto.Header.Versao = "2.1";
            if (boletoGenerico.Hibrido)
            {
                boleto.Header.Versao = "3.2";
            }
            boleto.Header.Autenticacao = this.GerarAutenticacao();
            boleto.Header.UsuarioServico = "SGCBS02P";
            boleto.Header.SistemaOrigem = "SIGCB";
            boleto.Header.Unidade = this.boletoGenerico.Beneficiario.Agencia;
            // Local time as 14 digits with no separators, year first.
            boleto.Header.DataHora = DateTime.Now.ToString("yyyyMMddHHmmss");
            // Empty string when no network is up or the host has no IPv4 address.
            boleto.Header.IdentificadorOrigem = LocalIPAddress();
            boleto.Header.IdProcesso = this.boletoGenerico.Beneficiario.Codigo;
            LogsInfo.AppendLine("Versão: " + boleto.Header.Versao);
            LogsInfo.AppendLine("Hash: " + boleto.Header.Autenticacao);
            LogsInfo.AppendLine("Usuario do serviço: " + boleto.Header.UsuarioServico);
            LogsInfo.AppendLine("Sistema de origem: " + boleto.Header.SistemaOrigem);
            LogsInfo.AppendLine("Unidade: " + boleto.Header.Unidade);
            LogsInfo.AppendLine("Data e hora: " + boleto.Header.DataHora);
            LogsInfo.AppendLine("Identificador de origem: " + boleto.Header.IdentificadorOrigem);
            LogsInfo.AppendLine("ID processo: " + boleto.Header.IdProcesso);
            LogsInfo.AppendLine(" ");

            PreencherDados();
        }
        /// <summary>
        /// Each case sets the operation name, raises the matching Specified flag and creates its
        /// request with the beneficiary code. Only Inclusao and Alteracao fill a full title; Baixa
        /// sends just the code and NossoNumero.
        /// </summary>
        private void PreencherDados()
        {

            switch (this.boletoGenerico.TipoOperacao)
            {
                case (int)Registros.Interface.EnTipoOperacao.Inclusao:
                    boleto.Header.Operacao = "INCLUI_BOLETO";
                    boleto.Dados.IncluiBoletoSpecified = true;
                    boleto.Dados.IncluiBoleto = new IncluiBoleto() { CodigoBeneficiario = this.boletoGenerico.Beneficiario.Codigo };
                    PreencherTituloInclusao(boleto.Dados.IncluiBoleto.Titulo);
                    break;

                case (int)Registros.Interface.EnTipoOperacao.Alteracao:
                    boleto.Header.Operacao = "ALTERA_BOLETO";
                    boleto.Dados.AlteraBoletoSpecified = true;
                    boleto.Dados.AlteraBoleto = new ObjetoDeValor.AlteraBoleto() { CodigoBeneficiario = this.boletoGenerico.Beneficiario.Codigo };
                    PreencherTituloAlteracao(boleto.Dados.AlteraBoleto.Titulo);
                    break;

                case (int)Registros.Interface.EnTipoOperacao.Baixa:
                    boleto.Header.Operacao = "BAIXA_BOLETO";
                    boleto.Dados.BaixaBoletoSpecified = true;
                    boleto.Dados.BaixaBoleto = new ObjetoDeValor.BaixaBoleto() { CodigoBeneficiario = this.boletoGenerico.Beneficiario.Codigo, NossoNumero = this.boletoGenerico.NossoNumero };
                    break;

                // Any other value, EnviarReenviar included, throws, so the constructor fails for
                // it.
                default:
                    throw new Exception("Operação não disponível: " + boletoGenerico.TipoOperacao.ToString());
            }

        }
        /// <summary>
        /// Optional elements follow one pattern here: a value is assigned only when present, and
        /// otherwise its Specified flag is cleared so the element is marked not sent.
        /// DateTime.MinValue stands for no date and zero stands for no amount.
        /// </summary>
        private void PreencherTituloInclusao(BoletoCaixa titulo) {
            titulo.NossoNumero = this.boletoGenerico.NossoNumero;
            if (this.boletoGenerico.Hibrido)
            {
                titulo.Tipo = "HIBRIDO";
            }
            else
            {
                titulo.TipoSpecified = false;
            }
            titulo.NumeroDocumento = this.boletoGenerico.SeuNumero;
            titulo.DataVencimento = ConversoesBoleto.ToString(this.boletoGenerico.DataVencimento);
            titulo.Valor = ConversoesBoleto.ToString(this.boletoGenerico.ValorCobrado);
            if (this.boletoGenerico.TipoOperacao == (int)Registros.Interface.EnTipoOperacao.EnviarReenviar || this.boletoGenerico.TipoOperacao == (int)Registros.Interface.EnTipoOperacao.Inclusao)
            {
                titulo.TipoEspecie = this.boletoGenerico.Especie;
            }
            titulo.FlagAceite = this.boletoGenerico.TituloAceite;

            // On Inclusao the issue date is marked not sent.
            if (this.boletoGenerico.TipoOperacao == (int)Registros.Interface.EnTipoOperacao.Inclusao)
            {
                titulo.DataEmissaoSpecified = false;
            }
            else
            {
                titulo.DataEmissao = ConversoesBoleto.ToString(this.boletoGenerico.DataEmissao);
            }
            // Only the amount form of interest is sent: Percentual is always marked not sent, and
            // Data is left out when it is DateTime.MinValue.
            titulo.JurosMora.Tipo = this.boletoGenerico.Juros.Tipo;
            titulo.JurosMora.PercentualSpecified = false;
            titulo.JurosMora.Valor = ConversoesBoleto.ToString(this.boletoGenerico.Juros.Valor);
            if (this.boletoGenerico.Juros.Data == DateTime.MinValue)
            {
                titulo.JurosMora.DataSpecified = false;
            }
            else
            {
                titulo.JurosMora.Data = ConversoesBoleto.ToString(this.boletoGenerico.Juros.Data);
            }
            // Assigned always but sent only when positive, so a zero or negative rebate is left
            // out.
            titulo.ValorAbatimento = ConversoesBoleto.ToString(this.boletoGenerico.ValorAbatimento);
            titulo.ValorAbatimentoSpecified = this.boletoGenerico.ValorAbatimento > 0;
            titulo.PosVencimento.Acao = this.boletoGenerico.PosVencimento.Acao;
            titulo.PosVencimento.NumeroDias = this.boletoGenerico.PosVencimento.NumeroDias;

            // Pads the currency code to two characters, so "5" becomes "05", while a code already
            // two or more characters long is unchanged; CodigoCnab must not be null.
            titulo.CodigoMoeda = this.boletoGenerico.Moeda.CodigoCnab.PadLeft(2, '0');
            if (this.boletoGenerico.Pagador != null)
            {
                // Document and name are filled only when a payer exists.
                titulo.Pagador.AtribuirCpfCnpjNome(this.boletoGenerico.Pagador.CpfCnpj, this.boletoGenerico.Pagador.Nome);
            }
            // The payer address is sent only when the after-due action is PROTESTAR and there is
            // a payer, as with the line above.
            if (titulo.PosVencimento.Acao == "PROTESTAR" && this.boletoGenerico.Pagador != null)
            {
                titulo.Pagador.Endereco.Logradouro = this.boletoGenerico.Pagador.Logradouro;
                titulo.Pagador.Endereco.Bairro = this.boletoGenerico.Pagador.Bairro;
                titulo.Pagador.Endereco.Cep = this.boletoGenerico.Pagador.Cep;
                titulo.Pagador.Endereco.Cidade = this.boletoGenerico.Pagador.Cidade;
                titulo.Pagador.Endereco.Uf = this.boletoGenerico.Pagador.Uf;
            }
            else
            {
                titulo.Pagador.EnderecoSpecified = false;
            }

            // No guarantor is ever sent from this method.
            titulo.SacadorAvalistaSpecified = false;
            // A fine is sent when either its amount or its percentage is non-zero, and within it
            // Data, Valor and Percentual are each sent only when set. For example, Valor 0,
            // Percentual 2 and no date send a fine carrying only the percentage.
            if (this.boletoGenerico.Multa.Valor == 0 && this.boletoGenerico.Multa.Percentual == 0)
            {
                titulo.MultaSpecified = false;
            }
            else
            {
                if (this.boletoGenerico.Multa.Data == DateTime.MinValue)
                {
                    titulo.Multa.DataSpecified = false;
                }
                else
                {
                    titulo.Multa.Data = ConversoesBoleto.ToString(this.boletoGenerico.Multa.Data);
                }
                if (this.boletoGenerico.Multa.Valor == 0)
                {
                    titulo.Multa.ValorSpecified = false;
                }
                else
                {
                    titulo.Multa.Valor = ConversoesBoleto.ToString(this.boletoGenerico.Multa.Valor);
                }

                if (this.boletoGenerico.Multa.Percentual == 0)
                {
                    titulo.Multa.PercentualSpecified = false;
                }
                else
                {
                    titulo.Multa.Percentual = ConversoesBoleto.ToString(this.boletoGenerico.Multa.Percentual);
                }
            }
            // Clearing first makes the list hold only the groups added below.
            titulo.Descontos.Desconto.Clear();
            // A null or empty group list leaves the discounts out entirely.
            if (this.boletoGenerico.GruposDescontos == null || this.boletoGenerico.GruposDescontos.Count() == 0)
            {
                titulo.DescontosSpecified = false;
            }
            else
            {
                bool temdesconto = false;
                foreach (IGrupoDesconto gp in this.boletoGenerico.GruposDescontos)
                {
                    // Groups with both amount and percentage at zero are skipped, and if every
                    // group is skipped, temdesconto stays false and the discounts are left out.
                    // For example, one group at zero and one at 10 percent send a single discount.
                    if (gp.Valor > 0 || gp.Percentual > 0)
                    {
                        temdesconto = true;
                        Desconto desconto = new Desconto() { Tipo = gp.Tipo };
                        if (gp.Data == DateTime.MinValue)
                        {
                            desconto.DataSpecified = false;
                        }
                        else
                        {
                            desconto.Data = ConversoesBoleto.ToString(gp.Data);
                        }

                        if (gp.Valor == 0)
                        {
                            desconto.ValorSpecified = false;
                        }
                        else
                        {
                            desconto.Valor = ConversoesBoleto.ToString(gp.Valor);
                        }
                        if (gp.Percentual == 0)
                        {
                            desconto.PercentualSpecified = false;
                        }
                        else
                        {
                            desconto.Percentual = ConversoesBoleto.ToString(gp.Percentual);
                        }
                        titulo.Descontos.Desconto.Add(desconto);
                    }
                }
                if (temdesconto == false)
                {
                    titulo.DescontosSpecified = false;
                }
            }
            // Like the rebate, IOF is assigned always and sent only when positive.
            titulo.ValorIOF = ConversoesBoleto.ToString(this.boletoGenerico.ValorIof);
            titulo.ValorIOFSpecified = this.boletoGenerico.ValorIof > 0;
            titulo.IdentificacaoEmpresa = this.boletoGenerico.IdentificadorTituloEmpresa;
            // InstrucoesCobranca and ReciboPagador must not be null, because Count() is called on
            // them directly. Each entry adds one message line, and an empty sequence leaves its
            // whole section out.
            if (this.boletoGenerico.InstrucoesCobranca.Count() > 0)
            {
                titulo.FichaCompensacao.Mensagens.Mensagem.AddRange(this.boletoGenerico.InstrucoesCobranca.Select(i => i.InstrucaoCobranca)); 
            }
            else
            {
                titulo.FichaCompensacaoSpecified = false;
            }
            if (boletoGenerico.ReciboPagador.Count() > 0)
			{
                titulo.ReciboPagador.Mensagens.Mensagem.AddRange(boletoGenerico.ReciboPagador.Select(r => r.Mensagem));
            }
            else
            {
                titulo.ReciboPagadorSpecified = false;
            }



            // Payment rules are sent only with PROTESTAR, the same condition that sends the payer
            // address. In that case the minimum and maximum values are always filled, while each
            // percentage bound is sent only when positive.
            if (titulo.PosVencimento.Acao == "PROTESTAR")
            {
                titulo.Pagamento.Tipo = this.boletoGenerico.TipoPagamento;
                titulo.Pagamento.QuantidadePermitida = this.boletoGenerico.QuantidadePagamento;
                titulo.Pagamento.ValorMinimo = ConversoesBoleto.ToString(this.boletoGenerico.RecebimentoDivergente.ValorMinimo);
                titulo.Pagamento.ValorMaximo = ConversoesBoleto.ToString(this.boletoGenerico.RecebimentoDivergente.ValorMaximo);
                titulo.Pagamento.PercentualMinimo = ConversoesBoleto.ToString(this.boletoGenerico.RecebimentoDivergente.PercentualMinimo);
                titulo.Pagamento.PercentualMaximo = ConversoesBoleto.ToString(this.boletoGenerico.RecebimentoDivergente.PercentualMaximo);
                titulo.Pagamento.PercentualMinimoSpecified = this.boletoGenerico.RecebimentoDivergente.PercentualMinimo > 0;
                titulo.Pagamento.PercentualMaximoSpecified = this.boletoGenerico.RecebimentoDivergente.PercentualMaximo > 0;
            }
            else
            {
                titulo.PagamentoSpecified = false;
            }
        }
        /// <summary>
        /// Covers the same fields as inclusion, but mostly by assigning every value and computing
        /// each Specified flag as a boolean, so values are present even in elements marked not
        /// sent. Unlike inclusion, it always sets TipoEspecie, never sends the currency code, sets
        /// no hybrid Tipo or issue date, and marks the Pagador element not sent.
        /// </summary>
        private void PreencherTituloAlteracao(BoletoCaixa titulo)
        {
            titulo.NossoNumero = this.boletoGenerico.NossoNumero;
            titulo.NumeroDocumento = this.boletoGenerico.SeuNumero;
            titulo.DataVencimento = ConversoesBoleto.ToString(this.boletoGenerico.DataVencimento);
            titulo.Valor = ConversoesBoleto.ToString(this.boletoGenerico.ValorCobrado);
            titulo.TipoEspecie = this.boletoGenerico.Especie;
            titulo.FlagAceite = this.boletoGenerico.TituloAceite;
            titulo.JurosMora.Tipo = this.boletoGenerico.Juros.Tipo;
            titulo.JurosMora.PercentualSpecified = false;
            titulo.JurosMora.Valor = ConversoesBoleto.ToString(this.boletoGenerico.Juros.Valor);
            if (this.boletoGenerico.Juros.Data == DateTime.MinValue)
            {
                titulo.JurosMora.DataSpecified = false;
            }
            else
            {
                titulo.JurosMora.Data = ConversoesBoleto.ToString(this.boletoGenerico.Juros.Data);
            }
            titulo.ValorAbatimento = ConversoesBoleto.ToString(this.boletoGenerico.ValorAbatimento);
            titulo.ValorAbatimentoSpecified = this.boletoGenerico.ValorAbatimento > 0;
            titulo.PosVencimento.Acao = this.boletoGenerico.PosVencimento.Acao;
            titulo.PosVencimento.NumeroDias = this.boletoGenerico.PosVencimento.NumeroDias;
            titulo.CodigoMoedaSpecified = false;
            titulo.CodigoMoeda = this.boletoGenerico.Moeda.CodigoCnab.PadLeft(2, '0');
            if (this.boletoGenerico.Pagador != null)
            {
                titulo.Pagador.AtribuirCpfCnpjNome(this.boletoGenerico.Pagador.CpfCnpj, this.boletoGenerico.Pagador.Nome);
            }
            // Pagador is marked not sent while its address flag still follows PROTESTAR; the
            // address fields are copied whenever a payer exists.
            titulo.PagadorSpecified = false;
            titulo.Pagador.EnderecoSpecified = titulo.PosVencimento.Acao == "PROTESTAR"; 
            if (this.boletoGenerico.Pagador != null)
            {
                titulo.Pagador.Endereco.Logradouro = this.boletoGenerico.Pagador.Logradouro;
                titulo.Pagador.Endereco.Bairro = this.boletoGenerico.Pagador.Bairro;
                titulo.Pagador.Endereco.Cep = this.boletoGenerico.Pagador.Cep;
                titulo.Pagador.Endereco.Cidade = this.boletoGenerico.Pagador.Cidade;
                titulo.Pagador.Endereco.Uf = this.boletoGenerico.Pagador.Uf;
            }
            titulo.SacadorAvalistaSpecified = false;
            // For example, Multa Valor 0 and Percentual 0 give MultaSpecified false, while Data,
            // Valor and Percentual below are still converted and assigned.
            titulo.MultaSpecified = this.boletoGenerico.Multa.Valor != 0 || this.boletoGenerico.Multa.Percentual != 0;
            titulo.Multa.DataSpecified = this.boletoGenerico.Multa.Data != DateTime.MinValue; 
            titulo.Multa.Data = ConversoesBoleto.ToString(this.boletoGenerico.Multa.Data); 
            titulo.Multa.ValorSpecified = this.boletoGenerico.Multa.Valor != 0;
            titulo.Multa.Valor = ConversoesBoleto.ToString(this.boletoGenerico.Multa.Valor); 
            titulo.Multa.PercentualSpecified = this.boletoGenerico.Multa.Percentual != 0;
            titulo.Multa.Percentual = ConversoesBoleto.ToString(this.boletoGenerico.Multa.Percentual);
            titulo.Descontos.Desconto.Clear();
            // The final value comes from temdesconto after the loop, and a null GruposDescontos is
            // read as an empty sequence through the ?? operator.
            titulo.DescontosSpecified = this.boletoGenerico.GruposDescontos != null && this.boletoGenerico.GruposDescontos.Count() > 0;            
            bool temdesconto = false;
            foreach (IGrupoDesconto gp in this.boletoGenerico.GruposDescontos ?? Enumerable.Empty<IGrupoDesconto>())
            {
                if (gp.Valor > 0 || gp.Percentual > 0)
                {
                    temdesconto = true;
                    Desconto desconto = new Desconto() { Tipo = gp.Tipo };
                    desconto.DataSpecified = gp.Data != DateTime.MinValue;
                    desconto.Data = ConversoesBoleto.ToString(gp.Data);
                    desconto.ValorSpecified = gp.Valor != 0 ;
                    desconto.Valor = ConversoesBoleto.ToString(gp.Valor);
                    desconto.PercentualSpecified = gp.Percentual != 0;
                    desconto.Percentual = ConversoesBoleto.ToString(gp.Percentual);
                    titulo.Descontos.Desconto.Add(desconto);
                }
            }
            titulo.DescontosSpecified = temdesconto;
            titulo.ValorIOF = ConversoesBoleto.ToString(this.boletoGenerico.ValorIof);
            titulo.ValorIOFSpecified = this.boletoGenerico.ValorIof > 0;
            titulo.IdentificacaoEmpresa = this.boletoGenerico.IdentificadorTituloEmpresa;
            // Messages are added even when the sequence is empty, which adds nothing; both
            // sequences must not be null.
            titulo.FichaCompensacaoSpecified = this.boletoGenerico.InstrucoesCobranca.Count() > 0;
            titulo.FichaCompensacao.Mensagens.Mensagem.AddRange(this.boletoGenerico.InstrucoesCobranca.Select(i => i.InstrucaoCobranca));
            titulo.ReciboPagadorSpecified = this.boletoGenerico.ReciboPagador.Count() > 0; 
            titulo.ReciboPagador.Mensagens.Mensagem.AddRange(this.boletoGenerico.ReciboPagador.Select(r => r.Mensagem));
            // Payment rules are always filled but are sent only with PROTESTAR.
            titulo.PagamentoSpecified = titulo.PosVencimento.Acao == "PROTESTAR";
            titulo.Pagamento.Tipo = this.boletoGenerico.TipoPagamento;
            titulo.Pagamento.QuantidadePermitida = this.boletoGenerico.QuantidadePagamento;
            titulo.Pagamento.ValorMinimo = ConversoesBoleto.ToString(this.boletoGenerico.RecebimentoDivergente.ValorMinimo);
            titulo.Pagamento.ValorMaximo = ConversoesBoleto.ToString(this.boletoGenerico.RecebimentoDivergente.ValorMaximo);
            titulo.Pagamento.PercentualMinimo = ConversoesBoleto.ToString(this.boletoGenerico.RecebimentoDivergente.PercentualMinimo);
            titulo.Pagamento.PercentualMaximo = ConversoesBoleto.ToString(this.boletoGenerico.RecebimentoDivergente.PercentualMaximo);
            titulo.Pagamento.PercentualMinimoSpecified = this.boletoGenerico.RecebimentoDivergente.PercentualMinimo > 0;
            titulo.Pagamento.PercentualMaximoSpecified = this.boletoGenerico.RecebimentoDivergente.PercentualMaximo > 0;
        }
        /// <summary>
        /// Returns the first IPv4 address listed for the local host name, in the order
        /// Dns.GetHostEntry gives them. Hosts with only IPv6 addresses, or with no network
        /// available, yield an empty string.
        /// </summary>
        public string LocalIPAddress()
        {
            if (!NetworkInterface.GetIsNetworkAvailable())
            {
                return "";
            }

            var host = Dns.GetHostEntry(Dns.GetHostName());
            foreach (var ip in host.AddressList)
            {
                if (ip.AddressFamily == AddressFamily.InterNetwork)
                {
                    return ip.ToString();
                }
            }
            return "";
        }
         
        /// <summary>
        /// Builds a fixed-width string and passes it to Hash256Base64bytes: beneficiary code (7),
        /// NossoNumero (17), due date as ddMMyyyy (8), amount in cents (15) and beneficiary
        /// CPF/CNPJ (14), 61 characters in all. Each part is left-padded with zeros, and a part
        /// that is already longer is not cut, which lengthens the string.
        /// </summary>
        public string GerarAutenticacao()
        {
            ServicosWebservice _servicoWebService = new Bancos.ServicosWebservice();            

            string beneficiario = this.boletoGenerico.Beneficiario.Codigo.PadLeft(7, '0');
            string nossoNumero = this.boletoGenerico.NossoNumero.PadLeft(17, '0');
            string vencimento = this.boletoGenerico.DataVencimento.ToString("ddMMyyyy");
            string valorCobrado = this.boletoGenerico.ValorCobrado.ToString().Replace(".", "").PadLeft(15, '0');
            string cnpj = this.boletoGenerico.Beneficiario.CpfCnpj.PadLeft(14, '0');
            string autenticacao;

            // EnviarReenviar, Inclusao and Alteracao hash the real due date and amount, Baixa
            // replaces both with zeros, and any other operation throws.
            switch (boletoGenerico.TipoOperacao)
            {
                case (int)Registros.Interface.EnTipoOperacao.EnviarReenviar:
                case (int)Registros.Interface.EnTipoOperacao.Inclusao:
                case (int)Registros.Interface.EnTipoOperacao.Alteracao:
                    vencimento = boletoGenerico.DataVencimento.ToString("ddMMyyyy");
                    // The amount goes in cents with no separator: 123.45 becomes 12345 and then
                    // "000000000012345". The "0" format rounds any fraction of a cent to a whole
                    // number.
                    valorCobrado = (boletoGenerico.ValorCobrado * 100).ToString("0").PadLeft(15, '0');
                    autenticacao = _servicoWebService.Hash256Base64bytes(beneficiario + nossoNumero + vencimento + valorCobrado + cnpj);
                    LogsInfo.AppendLine("Linha digitável: " + beneficiario + nossoNumero + vencimento + valorCobrado + cnpj);
                    LogsInfo.AppendLine("Hash autenticação: " + autenticacao);
                    LogsInfo.AppendLine("Beneficiario: " + beneficiario + ", Nosso número: " + nossoNumero + ", Data vencimento: " + vencimento + ", Valor cobrado: " + valorCobrado + ", CNPJ: " + cnpj);
                    LogsInfo.AppendLine("Valor: " + ConversoesBoleto.ToString(this.boletoGenerico.ValorCobrado));
                    return autenticacao;

                case (int)Registros.Interface.EnTipoOperacao.Baixa:
                    // For Baixa the date and amount parts are all zeros, 8 and 15 characters long,
                    // so the hash depends only on the beneficiary, NossoNumero and CPF/CNPJ.
                    vencimento = new string('0', 8);
                    valorCobrado = new string('0', 15);
                    autenticacao = _servicoWebService.Hash256Base64bytes(beneficiario + nossoNumero + vencimento + valorCobrado + cnpj);
                    LogsInfo.AppendLine("Linha digitável: " + beneficiario + nossoNumero + vencimento + valorCobrado + cnpj);
                    LogsInfo.AppendLine("Beneficiario: " + beneficiario + ", Nosso número: " + nossoNumero + ", Data vencimento: " + vencimento + ", Valor cobrado: " + valorCobrado + ", CNPJ: " + cnpj);
                    LogsInfo.AppendLine("Valor: " + ConversoesBoleto.ToString(this.boletoGenerico.ValorCobrado));
                    LogsInfo.AppendLine("Hash autenticação: " + autenticacao);
                    return autenticacao;

                default:
                    throw new Exception("Operação não disponível: " + boletoGenerico.TipoOperacao.ToString());
            }
        }

        /// <summary>
        /// Returns the envelope built in the constructor.
        /// </summary>
        protected override object GetBoleto()
        {
            return envelope;
        }

        protected override string SerializarBoleto()
        {           
            return this.SerializarXML();
        }

        /// <summary>
        /// Sends through the inherited EnviarXML, then saves ConteudoArquivo as Nome_NossoNumero
        /// with extension xml under Arquivo.Caminho and records the file name. For example, Nome
        /// "remessa" and NossoNumero "123" give "remessa_123.xml".
        /// </summary>
        public override IRetorno EnviarBoleto()
        {
            try
            {
                _retorno = EnviarXML();
                Bibliotecas.Arquivo.Salvar(this.boletoGenerico.Arquivo.Nome + "_" + this.boletoGenerico.NossoNumero, "xml", this.boletoGenerico.Arquivo.Caminho, this.ConteudoArquivo);
                _retorno.NomeArquivo = this.boletoGenerico.Arquivo.Nome + "_" + this.boletoGenerico.NossoNumero + ".xml";
                return _retorno;
            }
            catch (Exception ex)
            {
                // Any failure, including one from saving the file, is rethrown as a new Exception
                // whose message is the LogsInfo text followed by the original message; the new
                // exception carries only that text.
                throw new Exception(string.Format("{0}{1}", LogsInfo, ex.Message));
            }
            finally
            {
                // Runs on both success and failure; when EnviarXML throws, the logs go to the
                // Retorno created in the constructor.
                _retorno.Logs = LogsInfo;
            }
        }

        protected override string Url()
        {
            return boletoGenerico.Url;
        }

        protected override string GetSoapAction()
        {
            // Inclusao and EnviarReenviar share the IncluiBoleto action, and any other value
            // throws.
            switch (boletoGenerico.TipoOperacao)
            {
                case (int)Registros.Interface.EnTipoOperacao.Inclusao:
                case (int)Registros.Interface.EnTipoOperacao.EnviarReenviar:
                    return "IncluiBoleto";

                case (int)Registros.Interface.EnTipoOperacao.Alteracao:
                    return "AlteraBoleto";

                case (int)Registros.Interface.EnTipoOperacao.Baixa:
                    return "BaixaBoleto";

                default:
                    throw new Exception("Operação não disponível: " + boletoGenerico.TipoOperacao.ToString());
            }
        }

        /// <summary>
        /// Handles two reply shapes. Text containing &lt;DADOS&gt;&lt;EXCECAO&gt; is read by
        /// substring search for the return code and the exception message, and any other text is
        /// deserialized into ServicoSaida. Both paths end by mapping CodigoRetorno to
        /// StatusRegistro.
        /// </summary>
        protected override IRetorno TraduzirRetorno(RespostaServicosWeb resposta)
        {
            IRetorno retorno = new Retorno();
            // The tag match is exact and case-sensitive, so the same content with whitespace
            // between the two tags takes the deserializing path.
            if (resposta.Texto.IndexOf("<DADOS><EXCECAO>") > -1)
            {
                retorno.CodigoRetorno = TextHelper.SubstringBetween(resposta.Texto, "HEADER><COD_RETORNO>", "</COD_RETORNO><ORIG");
                retorno.Mensagens.AppendLine(TextHelper.SubstringBetween(resposta.Texto, "<DADOS><EXCECAO>", "</EXCECAO></DADOS>"));
            }
            else
            {
                Exception ex = new Exception();
                XMLSerialization xml = new XMLSerialization();
                ServicoSaida saida = xml.Deserializar<ServicoSaida>(resposta.Texto, ref ex);

                // Result data is copied only when the business return code is 0. Baixa copies
                // nothing, which leaves NossoNumero and the other result fields as the new Retorno
                // had them.
                if (saida.Body.SERVICO_SAIDA.DADOS.CONTROLE_NEGOCIAL.COD_RETORNO == 0)
                {
                    switch (boletoGenerico.TipoOperacao)
                    {
                        case (int)Registros.Interface.EnTipoOperacao.Inclusao:
                        case (int)Registros.Interface.EnTipoOperacao.EnviarReenviar:
                            retorno.NossoNumero = saida.Body.SERVICO_SAIDA.DADOS.INCLUI_BOLETO.NOSSO_NUMERO.ToString();
                            retorno.LinhaDigitavel = saida.Body.SERVICO_SAIDA.DADOS.INCLUI_BOLETO.LINHA_DIGITAVEL;
                            retorno.CodigoBarra = saida.Body.SERVICO_SAIDA.DADOS.INCLUI_BOLETO.CODIGO_BARRAS;
                            retorno.URLRetorno = saida.Body.SERVICO_SAIDA.DADOS.INCLUI_BOLETO.URL;
                            retorno.QRCode = saida.Body.SERVICO_SAIDA.DADOS.INCLUI_BOLETO.QRCODE;
                            break;

                        case (int)Registros.Interface.EnTipoOperacao.Alteracao:
                            retorno.NossoNumero = saida.Body.SERVICO_SAIDA.DADOS.ALTERA_BOLETO.NOSSO_NUMERO.ToString();
                            retorno.LinhaDigitavel = saida.Body.SERVICO_SAIDA.DADOS.ALTERA_BOLETO.LINHA_DIGITAVEL;
                            retorno.CodigoBarra = saida.Body.SERVICO_SAIDA.DADOS.ALTERA_BOLETO.CODIGO_BARRAS;
                            retorno.URLRetorno = saida.Body.SERVICO_SAIDA.DADOS.ALTERA_BOLETO.URL;
                            retorno.QRCode = saida.Body.SERVICO_SAIDA.DADOS.ALTERA_BOLETO.QRCODE;
                            break;

                        case (int)Registros.Interface.EnTipoOperacao.Baixa:
                            break;

                        default:
                            break;
                    }
                }
                // Code and messages are taken for every return code, not only 0. Clear empties
                // Mensagens before the reply's messages are added, one per line.
                retorno.CodigoRetorno = saida.Body.SERVICO_SAIDA.DADOS.CONTROLE_NEGOCIAL.COD_RETORNO.ToString();
                retorno.Mensagens.Clear();
                foreach (string s in saida.Body.SERVICO_SAIDA.DADOS.CONTROLE_NEGOCIAL.MENSAGENS)
                {
                    retorno.Mensagens.AppendLine(s);
                }
            }

            retorno.StatusRegistro = TraduzirStatusRegistro(retorno.CodigoRetorno);
            return retorno;
        }

        /// <summary>
        /// "0" means success, giving StatusWarning for Baixa and StatusIncluido for every other
        /// operation. "1" and "2" are resolved by TraduzirOperacao, and any other code gives
        /// StatusNenhum.
        /// </summary>
        protected override int TraduzirStatusRegistro(string codigo)
        {
            switch (codigo)
            {
                case "0":
                    if (boletoGenerico.TipoOperacao == (int)Registros.Interface.EnTipoOperacao.Baixa)
                        return (int)IBoletoGenerico.EnStatusRegistro.StatusWarning;
                    else
                        return (int)IBoletoGenerico.EnStatusRegistro.StatusIncluido;

                case "1":
                    return TraduzirOperacao((Registros.Interface.EnTipoOperacao)boletoGenerico.TipoOperacao);

                case "2":
                    return TraduzirOperacao((Registros.Interface.EnTipoOperacao)boletoGenerico.TipoOperacao);

                default:
                    return (int)IBoletoGenerico.EnStatusRegistro.StatusNenhum;
            }
        }

        /// <summary>
        /// The outcome depends on boletoGenerico.TipoOperacao: Baixa gives StatusBaixado and every
        /// other operation gives StatusNenhum. For example, code "1" gives StatusBaixado for Baixa
        /// but StatusNenhum for Alteracao.
        /// </summary>
        private int TraduzirOperacao(Registros.Interface.EnTipoOperacao operacao)
        {
            switch (boletoGenerico.TipoOperacao)
            {

                case (int)Registros.Interface.EnTipoOperacao.Inclusao:
                case (int)Registros.Interface.EnTipoOperacao.EnviarReenviar:
                    return (int)IBoletoGenerico.EnStatusRegistro.StatusNenhum;

                case (int)Registros.Interface.EnTipoOperacao.Baixa:
                    return (int)IBoletoGenerico.EnStatusRegistro.StatusBaixado;

                default:
                    return (int)IBoletoGenerico.EnStatusRegistro.StatusNenhum;
            }
        }

        /// <summary>
        /// Writes a Warning entry to the Windows event log under the source identificador, using
        /// the current process id as the event id; null or empty text writes nothing.
        /// </summary>
        private void GravarLogWindows(string texto, string identificador = "Sistema UAU")
        {
            if (!string.IsNullOrEmpty(texto))
            {
                EventLog.WriteEntry(identificador, texto, EventLogEntryType.Warning, Process.GetCurrentProcess().Id);
            }
        }
    }
}
