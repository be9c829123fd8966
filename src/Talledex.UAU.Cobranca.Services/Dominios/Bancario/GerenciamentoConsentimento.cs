using Talledex.UAU.Cobranca.Services.Dados;
using Talledex.UAU.Cobranca.Services.Dados.BoletoDigital;
using Talledex.UAU.Cobranca.Services.Fabricas;
using Talledex.UAU.Cobranca.Services.Interfaces;
using Talledex.UAU.Cobranca.Services.Interfaces.Bancario;
using Talledex.UAU.Cobranca.Services.Modelos;
using Talledex.UAU.Cobranca.Services.Servicos.BoletoDigital.BtgPactual;
using Talledex.UAU.Cobranca.Services.Servicos.BoletoDigital.ItauOnlineV2;
using Talledex.UAU.Dal.Contracts;
using Talledex.UAU.Dal.Contracts.Services;
using Talledex.UAU.Dal.Interfaces.Dto;
using Talledex.UAU.Dal.Interfaces.Entity;
using Talledex.UAU.Helpers.Execucao;
using Talledex.UAU.Helpers.Sistema;
using Talledex.UAU.Helpers.Sistema.Resource;
using Talledex.UAU.Helpers.UAUServicosService;
using Newtonsoft.Json;
using System.Linq;
using System;
using System.Collections.Generic;
using System.Xml.Serialization;
using UAU.Api.Client.Core;
using Talledex.UAU.Injector.Clientes;
using Dradevio.Utils;
using Dradevio.Utils.Util.Models;
using System.Security.Cryptography;
using System.Security.Cryptography.X509Certificates;
using System.Net.Http;
using System.Data.SqlClient;
using System.IO.Compression;

namespace Talledex.UAU.Cobranca.Services.Dominios.Bancario
{
  internal class GerenciamentoConsentimento : IGerenciamentoConsentimento
  {
    private const string PROGRAMA_PERMISSAO = "GEEXCLUIRCERTIFICADO";

    public GerenciamentoConsentimento()
    {
      IDTOIntegracaoBancario[] localIntegracoes = BancarioFactory.ObtemListaIntegracoesBancario();
      // Each registered integration type is built through its constructor that takes its own
      // descriptor; a type that does not implement IBancosConsentimento becomes a null entry in
      // the list.
      this.BancosIntegracao = localIntegracoes.Select(x => Activator.CreateInstance(x.Tipo, new object[1] { x }) as IBancosConsentimento).ToList();
    }

    public List<IBancosConsentimento> BancosIntegracao { get; set; }

    public IBancosConsentimento[] ObterTodasIntegracoesBancario()
    {
      return this.BancosIntegracao.ToArray();
    }

    public List<IParametroCobrancaDto> ConsultarPadraoCobranca(int codBanco, int codEmpresa)
    {
      return FabricaServicos.CriarInstanciaObjeto<IParametroCobrancaProxy>().ConsultarParametroCobranca(codBanco, codEmpresa).ToList();
    }

    public IEnumerable<IEmpresas> ConsultarEmpresas(string usuario)

    {
      using (var unitOfWork = UauUnitOfWorkEx.SqlNewUnitOfWork())
      {
        var lstEmpresas = unitOfWork.NewService<IBancosConsentimentoService>().ConsultarEmpresas(usuario).ToList();
        // An empty query result is returned as a new empty list rather than the list from the
        // service.
        if (lstEmpresas.Count < 1)
        {
          return new List<IEmpresas>();
        }

        return lstEmpresas;
      }
    }

    /// <summary>
    /// consutar as empresas para exibir no cadastro de consentimento
    /// </summary>
    /// <param name="empresa"></param>
    /// <returns></returns>
    public IEnumerable<IEmpresaPorCodigoDto> ConsultarDadosBasicosEmpresasPorFiltro(int empresa)

    {
      using (var unitOfWork = UauUnitOfWorkEx.SqlNewUnitOfWork())
      {
        var lstEmpresas = unitOfWork.NewService<IBancosConsentimentoService>().ConsultarDadosBasicosEmpresasPorFiltro(empresa).ToList();
        if (lstEmpresas.Count < 1)
        {
          return new List<IEmpresaPorCodigoDto>();
        }

        return lstEmpresas;
      }
    }

    /// <summary>
    /// consutar as informações para exibir no cadastro de consentimento
    /// </summary>
    /// <param name="numeroBanco"></param>
    /// <returns></returns>
    public IEnumerable<IBancos> ConsultarNomeBanco(int numeroBanco)

    {
      using (var unitOfWork = UauUnitOfWorkEx.SqlNewUnitOfWork())
      {
        var lstEmpresas = unitOfWork.NewService<IBancosConsentimentoService>().ConsultarNomeBanco(numeroBanco).ToList();
        if (lstEmpresas.Count < 1)
        {
          return new List<IBancos>();
        }

        return lstEmpresas;
      }
    }

    /// <summary>
    /// Consultar o consentimento para exibir as informações no cadastro
    /// </summary>
    /// <param name="empresa"></param>
    /// <param name="banco"></param>
    /// <returns></returns>
    public Dictionary<string, string> ConsultarIntegracaoEmpresaBancoConfig(int empresa, int banco)

    {
      using (var unitOfWork = UauUnitOfWorkEx.SqlNewUnitOfWork())
      {
        return unitOfWork.NewService<IBancosConsentimentoService>().ConsultarIntegracaoEmpresaBancoConfig(empresa, banco);
      }
    }

    /// <summary>
    /// Consultar a data de atualização desse dado para exibir na tela de cadastro
    /// </summary>
    /// <param name="empresa"></param>
    /// <param name="banco"></param>
    /// <returns></returns>
    public DateTime ConsultarDataAtualizacao(int empresa, int banco)

    {
      using (var unitOfWork = UauUnitOfWorkEx.SqlNewUnitOfWork())
      {
        return unitOfWork.NewService<IBancosConsentimentoService>().ConsultarDataAtualizacao(empresa, banco);
      }
    }

    /// <summary>
    /// Faz a validação dos acessos e executa a criação dos tokens a serem usados no consentimento
    /// </summary>
    /// <param name="ambienteProducao"></param>
    /// <param name="NumBanco"></param>
    /// <returns></returns>
    public IResultValue<bool> ExecutarOperacaoGeracaoToken(bool ambienteProducao, int NumBanco, string conta)
    {
      // The result starts as false so every path that does not reach a success call reports
      // failure.
      var ret = ResultValueEx.NewResultValue<bool>();
      ret.AddResultValid(false);

      // The integration is found by bank number; the first match wins when more than one entry
      // shares a number.
      var itemIntegracao = BancosIntegracao.Where(x => x.Numero == NumBanco).FirstOrDefault();
      // The environment flag is set on the shared integration instance, so it stays in effect for
      // later calls on this object until another call sets it again.
      if (itemIntegracao != null) itemIntegracao.AmbienteProducao = ambienteProducao;

      // Only bank 208 is handled; any other number leaves the result as false with no message.
      switch (NumBanco)
      {
        case 208: // BTG Pactual
          {
            if (itemIntegracao == null)
              throw new ApplicationException("Não foi possível identificar o banco BTG no sistema");


            if (((IBTGPactual)itemIntegracao).GerarNovosTokens(ambienteProducao, conta))
            {
              ret.AddResultValid(true);
            }
            else
            {
              ret.AddMessage("Falha ao obter os dados do Banco BTG no sistema", StatusPendencia.Erro);
              ret.AddResultValid(false);
            }

            break;
          }
      }

      return ret;
    }

    /// <summary>
    /// Faz a validação dos acessos e executa o inicio do consentimento com os bancos
    /// </summary>
    /// <param name="ambienteProducao"></param>
    /// <param name="NumBanco"></param>
    /// <returns></returns>
    public IResultValue<bool> ExecutarOperacaoConsentimentoInicial(bool ambienteProducao, int NumBanco, int NumPadraoCobranca, string conta, int empresa, out string URLConsentimento)
    {
      URLConsentimento = string.Empty;
      var serv = new ServicoBtgPactual();
      var ret = ResultValueEx.NewResultValue<bool>();
      ret.AddResultValid(false);
      var itemIntegracao = BancosIntegracao.Where(x => x.Numero == NumBanco).FirstOrDefault();
      if (itemIntegracao != null) itemIntegracao.AmbienteProducao = ambienteProducao;

      switch (NumBanco)
      {
        case 208: // BTG Pactual
          {
            if (itemIntegracao == null)
              throw new ApplicationException("Não foi possível identificar o banco BTG no sistema");

            
            // The integration is passed by reference, so the call may replace the entry held in
            // this method; URLConsentimento stays empty unless the call sets it.
            if (((IBTGPactual)itemIntegracao).IniciarConsentimento(ambienteProducao, NumPadraoCobranca, conta, ref itemIntegracao, out URLConsentimento))
            {
              ret.AddResultValid(true);
            }
            else
            {
              ret.AddMessage("Falha ao obter os dados do Banco BTG no sistema", StatusPendencia.Erro);
              ret.AddResultValid(false);
            }

            break;
          }
      }

      return ret;
    }

    /// <summary>
    /// Faz a validação dos acessos e finaliza o consentimento com os bancos
    /// </summary>
    /// <param name="ambienteProducao"></param>
    /// <param name="NumBanco"></param>
    /// <returns></returns>
    public IResultValue<bool> ExecutarOperacaoConsentimentoFinal(bool ambienteProducao, int NumBanco, int NumPadraoCobranca, string conta, int empresa)
    {
      var serv = new ServicoBtgPactual();
      var ret = ResultValueEx.NewResultValue<bool>();
      ret.AddResultValid(false);
      var itemIntegracao = BancosIntegracao.Where(x => x.Numero == NumBanco).FirstOrDefault();
      itemIntegracao.AmbienteProducao = ambienteProducao;

      string erro = string.Empty;
      switch (NumBanco)
      {
        case 208: // BTG Pactual
          {
            // On failure the bank's error text becomes the result message; on success it is
            // ignored.
            if (((IBTGPactual)itemIntegracao).FinalizarConsentimento(ambienteProducao, NumPadraoCobranca, conta, out erro))
            {
              ret.AddResultValid(true);
            }
            else
            {
              ret.AddMessage(erro, StatusPendencia.Erro);
              ret.AddResultValid(false);
            }

            break;
          }
      }

      // Persistence and validation run only after the bank confirmed the consent; the integration
      // and its config are written in one unit of work so neither is stored without the other.
      if (ret.Content) //Grava os dados obtidos na autenticação do consentimento nas authorization_codes a serem usados mais tarde
      {
        using (var unitOfWork = UauUnitOfWorkEx.SqlNewUnitOfWork())
        {
          unitOfWork.Begin();
          itemIntegracao.GravarIntegracao();
          itemIntegracao.GravarIntegracaoConfig();
          unitOfWork.Commit();
        }
        // The account check runs after the commit, so it reads the values just stored; passing
        // true asks for the complete message text from the bank check.
        var retvalidacao = ValidarContaAtiva(ambienteProducao, NumBanco, NumPadraoCobranca, conta, empresa, true);
        if (!retvalidacao.Content)
        {
          // A consent whose receiving account is not active is removed again, and the validation
          // messages, joined with line breaks, replace success with an error result.
          ExcluirConsentimento(ambienteProducao, NumBanco, NumPadraoCobranca, empresa);
          ret.AddMessage(retvalidacao.GetMessages("\n"), StatusPendencia.Erro);
          ret.AddResultValid(false);
        }
      }

      return ret;
    }

    /// <summary>
    /// Faz a validação dos acessos e exclui um consentimento com os bancos
    /// </summary>
    /// <param name="ambienteProducao"></param>
    /// <param name="NumBanco"></param>
    /// <returns></returns>
    public IResultValue<bool> ExcluirConsentimento(bool ambienteProducao, int NumBanco, int NumPadraoCobranca, int empresa)
    {
      var ret = ResultValueEx.NewResultValue<bool>();
      var itemIntegracao = BancosIntegracao.Where(x => x.Numero == NumBanco).FirstOrDefault();
      itemIntegracao.AmbienteProducao = ambienteProducao;

      // The integration is always treated as IBTGPactual here, so this path only works for
      // integrations that implement that interface.
      if (!((IBTGPactual)itemIntegracao).ExecutaExclusaoConsentimento(NumPadraoCobranca, empresa))
      {
        ret.AddResultValid(false);
        // Failure is reported as BadRequest together with a false result, so callers can check
        // either the status or the content.
        ret.Status = StatusReturn.BadRequest;
        ret.AddMessage("Não foi possível excluir o consentimento. Por favor, entre em contato com o suporte Talledex", StatusPendencia.Erro);
        return ret;
      }

      ret.AddResultValid(true);
      return ret;
    }

    /// <summary>
    /// Faz a validação dos acessos e valida se a conta de recebimento está ativa
    /// </summary>
    /// <param name="ambienteProducao"></param>
    /// <param name="NumBanco"></param>
    /// <returns></returns>
    public IResultValue<bool> ValidarContaAtiva(bool ambienteProducao, int numBanco, int numPadraoCobranca, String conta, int empresa, bool exibirMensagemCompleta = false)
    {
      var serv = new ServicoBtgPactual();
      var accountId = string.Empty;
      var ret = ResultValueEx.NewResultValue<bool>();

      var itemIntegracao = BancosIntegracao.Where(x => x.Numero == numBanco).FirstOrDefault();
      itemIntegracao.AmbienteProducao = ambienteProducao;

      var credenciadoDados = new PadraoCobranca(empresa, numPadraoCobranca);
      var padraocobranca = credenciadoDados.CarregarInformacoesCredenciamentoContaRecbimentoDoPadrao<CredenciaisConta>();

      // All four account fields must be present and the bank number non-zero before an account id
      // can be built; any missing field throws instead of returning a false result.
      if (padraocobranca.NumeroBanco_pcb != 0 && padraocobranca.Agencia_banco != null && padraocobranca.CGC_emp != null && padraocobranca.ContaBanco_pcb != null)
      {
        // The account id is built from the company document, branch, account and bank number of
        // the charge pattern, not from the conta argument.
        accountId = serv.MontaAccountId(padraocobranca.CGC_emp, padraocobranca.Agencia_banco, padraocobranca.ContaBanco_pcb, Convert.ToInt32(padraocobranca.NumeroBanco_pcb));
      }
      else
      {
        throw new ArgumentNullException("Verifique se o preenchimento dos dados bancários estão todos preenchidos corretamente.");
      }

      // An empty error string means the account is active; any non-empty text is treated as
      // failure.
      string erro = ((IBTGPactual)itemIntegracao).ExecutarValidacaoContaAtiva(conta, accountId, exibirMensagemCompleta, null);
      // A null return here would throw, since only its length is checked.
      if (erro.Length > 0)
      {
        ret.AddResultValid(false);
        ret.Status = StatusReturn.BadRequest;
        ret.AddMessage(erro, StatusPendencia.Erro);
        return ret;
      }
      ret.AddResultValid(true);

      return ret;

    }

    /// <summary>
    /// Traz determinada configuração de acordo do banco e da conta
    /// </summary>
    /// <typeparam name="T"></typeparam>
    /// <param name="ambienteProducao"></param>
    /// <param name="NumBanco"></param>
    /// <returns></returns>
    public T ObterConfiguracaoPadraoCobranca<T>(bool ambienteProducao, int NumBanco, string conta) where T : class, IBancosConsentimentoConfig
    {
      var itemIntegracao = BancosIntegracao.Where(x => x.Numero == NumBanco).FirstOrDefault();

      // Unlike the consent operations, a missing integration here is reported before any property
      // is set.
      if (itemIntegracao == null)
        throw new ArgumentNullException("O banco informado não está integrado");

      itemIntegracao.AmbienteProducao = ambienteProducao;

      // The config is read for the given account and cast to the requested type by the
      // integration.
      return itemIntegracao.GetItemIntegracaoConfigPersonalizado<T>(conta);
    }

    /// <summary>
    /// busca as informações dos escopos já autenticados para que o usuário possa editá-lo no modal
    /// </summary>
    /// <typeparam name="T"></typeparam>
    /// <param name="ambienteProducao"></param>
    /// <param name="numBanco"></param>
    /// <param name="conta"></param>
    /// <returns></returns>
    public T ObterDadosConfig<T>(bool ambienteProducao, int numBanco, String conta) where T : class, IBancosConsentimentoConfig
    {
      var itemIntegracao = BancosIntegracao.Where(x => x.Numero == numBanco).FirstOrDefault();

      if (itemIntegracao == null)
        throw new ArgumentNullException("O banco informado não está integrado");

      itemIntegracao.AmbienteProducao = ambienteProducao;
      // Returns the scopes already authorized for this account so they can be edited.
      return itemIntegracao.ObterEscopos<T>(conta);
    }


    /// <summary>
    /// Gera a chave de criptografia RSA utilizada para descriptografar
    /// </summary>
    /// <returns></returns>
    public void GerarChavesRSA()
    {
      // Keys are 2048-bit RSA; both halves are stored together so a public key is never saved
      // without its private key.
      var retorno = new CSRCobrancaPix().GerarParChavesPrivadaEPublica(CSRCobrancaPix.RsaKeyLength.Length2048Bits);
      this.SalvarChaves(retorno.PublicKey, retorno.PrivateKey);
    }

    /// <summary>
    /// Salva as chaves pública e privada do RSA de forma separada na integracaoConfig
    /// </summary>
    /// <param name="chavePublica"></param>
    /// <param name="chavePrivada"></param>
    private void SalvarChaves(string chavePublica, string chavePrivada)
    {
      using (var unitOfWork = UauUnitOfWorkEx.SqlNewUnitOfWork())
      {
        var servico = unitOfWork.NewService<IBancosConsentimentoService>();
        // The keys are stored under the integration registered with this exact name; a different
        // name would store them under another integration number.
        var integracaoBoletoItau = servico.ConsultarNumeroIntegracao("Itaú Boleto");
        // The new key rows are appended to the list created by the service, and every row in that
        // list is written.
        var listaIntegracoes = servico.CreateNewListIntegracaoConfig().ToList();

        var key1 = servico.CreateNewIntegracaoConfig();
        key1.NumInt_intc = integracaoBoletoItau;
        key1.Configuracao_intc = "Public Key";
        key1.Valor_intc = chavePublica;
        key1.Ativo_intc = true;

        var key2 = servico.CreateNewIntegracaoConfig();
        key2.NumInt_intc = integracaoBoletoItau;
        key2.Configuracao_intc = "Private Key";
        key2.Valor_intc = chavePrivada;
        key2.Ativo_intc = true;

        listaIntegracoes.Add(key1);
        listaIntegracoes.Add(key2);

        // Both key rows are written in one transaction, so a failure while writing leaves neither
        // stored.
        unitOfWork.Begin();

        foreach (var item in listaIntegracoes)
        {
          servico.GravarChavesRSA(item);
        }

        unitOfWork.Commit();
      }
    }

    /// <summary>
    /// busca as chaves de criptografia RSA
    /// </summary>
    /// <returns></returns>
    public IEnumerable<IIntegracaoConfig> CarregarChavesRSA()

    {
      using (var unitOfWork = UauUnitOfWorkEx.SqlNewUnitOfWork())
      {
        var servico = unitOfWork.NewService<IBancosConsentimentoService>();
        // The lookup name must match the one used when saving, or the stored keys will not be
        // found.
        var integracaoBoletoItau = servico.ConsultarNumeroIntegracao("Itaú Boleto");
        unitOfWork.Begin();
        var lstIntegracaoConfig = servico.CarregarChavesRSA(integracaoBoletoItau);
        unitOfWork.Commit();
        return lstIntegracaoConfig;
      }
    }

    /// <summary>
    /// Descriptografar o token de Oauth utilizando a chave privada de criptografia RSA
    /// </summary>
    /// <returns></returns>
    public byte[] DecriptografiaRSA(string base64Input, string privateKey)

    {
      // Returns raw bytes, which the AES step below takes as its key.
      return new CSRCobrancaPix().DecriptografiaRSA(base64Input, privateKey);
    }

    /// <summary>
    /// Descriptografar o token de Oauth utilizando a chave privada de criptografia AES
    /// </summary>
    /// <returns></returns>
    public string DecriptografiaAES(byte[] key, string cipherText)
    {
      // The key is expected to be the output of the RSA decryption above.
      return new CSRCobrancaPix().DecriptografiaAES(key, cipherText);
    }

    /// <summary>
    ///  busca as chaves de criptografia RSA
    /// </summary>
    /// <returns>string</returns>
    public string ConsultarChavePrivada()

    {
      using (var unitOfWork = UauUnitOfWorkEx.SqlNewUnitOfWork())
      {
        var servico = unitOfWork.NewService<IBancosConsentimentoService>();
        return servico.ConsultarChavePrivada();
      }
    }

    public string ConsultaCadastroUF(string descUF, string codigoNacao)
    {
      using (var unitOfWork = UauUnitOfWorkEx.SqlNewUnitOfWork())
      {
        var servico = unitOfWork.NewService<IBancosConsentimentoService>();
        return servico.ConsultaCadastroUF(descUF, codigoNacao);
      }
    }

    /// <summary>
    /// Gera o certificado para consentimento de Boleto online
    /// </summary>
    /// <param name="chavePrivada"></param>
    /// <returns></returns>
    public string GerarCertificadoBoletoOnline(string CN, string OU, string L, string ST, string chavePrivada)
    {
      var csrInfoUtil = new CSRCobrancaPix();
      // The certificate request is always for country BR, signed with SHA-256 with RSA and
      // 2048-bit keys; the returned value is the request text.
      var retorno = csrInfoUtil.GerarInfoCertificadoBoletoOnline(CN, OU, L, ST, chavePrivada, "BR", CSRCobrancaPix.SignatureAlgorithm.SHA256, CSRCobrancaPix.RsaKeyLength.Length2048Bits);
      return retorno.Csr;
    }

    /// <summary>
    /// Converter o certificado criado para envio em base64
    /// </summary>
    /// <param name="chavePrivada"></param>
    /// <param name="beginRequest"></param>
    /// <returns></returns>
    public string ObterCertificadoBase64(string chavePrivada, string beginRequest)
    {
      CSRCobrancaPix csrInfoUtil = new CSRCobrancaPix();
      // The request text is converted as ASCII, so non-ASCII characters would not survive the
      // conversion.
      byte[] numArray = System.Text.Encoding.ASCII.GetBytes(beginRequest);
      // The certificate is bundled with the private key in P12 form and returned as base64 for
      // sending.
      return csrInfoUtil.GerarCertificadoExtensaoP12ComChavePrivada(numArray, chavePrivada).CertificadoEmBase64;
    }

    /// <summary>
    /// Gravar a integração na tabela Integracao_empresa_banco
    /// </summary>
    /// <param name="empresa"></param>
    /// <param name="banco"></param>
    /// <param name="usr"></param>
    /// <returns></returns>
    public long GravarIntegracaoEmpresaBanco(int empresa, int banco, string usr)
    {
      using (var unitOfWork = UauUnitOfWorkEx.SqlNewUnitOfWork())
      {
        var serv = unitOfWork.NewService<IBancosConsentimentoService>();
        var registro = serv.CreateNewIntegracaoEmpresaBanco();
        registro.Empresa_ieb = empresa;
        registro.Banco_ieb = banco;
        registro.UsrCad_ieb = usr;
        // Creation and update dates take the same local time on insert.
        registro.DataCad_ieb = DateTime.Now;
        registro.DataAtualizacao_ieb = DateTime.Now;

        unitOfWork.Begin();
        // The returned value is the id of the new record, used as the parent key for its config
        // rows.
        var retorno = serv.GravarIntegracaoEmpresaBanco(registro);
        unitOfWork.Commit();
        return retorno;
      }
    }

    /// <summary>
    /// Gravar a integração na tabela Integracao_empresa_banco_config
    /// </summary>
    /// <param name="idIntegracao"></param>
    /// <param name="Configuracao"></param>
    /// <param name="Valor"></param>
    public void GravarIntegracaoEmpresaBancoConfig(long idIntegracao, string Configuracao, string Valor)
    {
      using (var unitOfWork = UauUnitOfWorkEx.SqlNewUnitOfWork())
      {
        var serv = unitOfWork.NewService<IBancosConsentimentoService>();
        var registro = serv.CreateNewIntegracaoEmpresaBancoConfig();

        // idIntegracao must be an id returned by GravarIntegracaoEmpresaBanco for the row to
        // belong to that integration.
        registro.NumIeb_iebc = idIntegracao;
        registro.Configuracao_iebc = Configuracao;
        registro.Valor_iebc = Valor;

        unitOfWork.Begin();
        serv.GravarIntegracaoEmpresaBancoConfig(registro);
        unitOfWork.Commit();
      }
    }

    /// <summary>
    /// enviar o arquivo CSR via API do Itaú para obter o certificado.
    /// </summary>
    /// <param name="csr"></param>
    /// <param name="token"></param>
    /// <returns></returns>
    public IResultado EnviarArquivoCSR(string csr, string token)

    {
      ServicoItau servicoItau = new ServicoItau();
      return servicoItau.EnvioArquivoCSR(csr, token);

    }

    /// <summary>
    /// renovar o certificado via API do Itaú
    /// </summary>
    /// <param name="csr"></param>
    /// <param name="token"></param>
    /// <param name="certificado"></param>
    /// <returns></returns>
    public IResultado RenovarArquivoCSR(string csr, string token, string certificado)

    {
      ServicoItau servicoItau = new ServicoItau();
      return servicoItau.RenovarArquivoCSR(csr, token, certificado);

    }

    /// <summary>
    /// Obter o token de autenticação Itaú
    /// </summary>
    /// <param name="UrlAutenticacao"></param>
    /// <param name="ClientId"></param>
    /// <param name="ClientSecret"></param>
    /// <param name="certificado"></param>
    /// <returns></returns>
    public IResultadoAutenticacaoItau ObterToken(string UrlAutenticacao, string ClientId, string ClientSecret, string certificado)
    {
      ServicoItau servicoItau = new ServicoItau();
      return servicoItau.ObterToken(UrlAutenticacao, ClientId, ClientSecret, certificado);
      
    }

    /// <summary>
    /// Exclui do banco de dados a configuração da empresa e banco solicitados
    /// </summary>
    /// <param name="empresa"></param>
    /// <param name="banco"></param>
    public void ExcluirIntegracaoEmpresaBancoConfig(int empresa, int banco)
    {
      using (var unitOfWork = UauUnitOfWorkEx.SqlNewUnitOfWork())
      {
        var serv = unitOfWork.NewService<IBancosConsentimentoService>();

        unitOfWork.Begin();
        // Config rows are deleted separately from the parent record; callers removing both should
        // delete the config first.
        serv.ExcluirIntegracaoEmpresaBancoConfig(empresa, banco);
        unitOfWork.Commit();
      }
    }

    /// <summary>
    /// Exclui do banco de dados a configuração do padrão solicitado
    /// </summary>
    /// <param name="empresa"></param>
    /// <param name="banco"></param>
    public void ExcluirIntegracaoEmpresaBanco(int empresa, int banco)
    {
      using (var unitOfWork = UauUnitOfWorkEx.SqlNewUnitOfWork())
      {
        var serv = unitOfWork.NewService<IBancosConsentimentoService>();

        unitOfWork.Begin();
        serv.ExcluirIntegracaoEmpresaBanco(empresa, banco);
        unitOfWork.Commit();
      }
    }

    /// <summary>
    /// Atualiza a configuração passada de acordo com a empresa e banco informado
    /// </summary>
    /// <param name="empresa"></param>
    /// <param name="banco"></param>
    /// <param name="configuracao"></param>
    /// <param name="valor"></param>
    public void AtualizarIntegracaoEmpresaBancoConfig(int empresa, int banco, string configuracao, string valor)
    {
      using (var unitOfWork = UauUnitOfWorkEx.SqlNewUnitOfWork())
      {
        var serv = unitOfWork.NewService<IBancosConsentimentoService>();

        unitOfWork.Begin();
        serv.AtualizarIntegracaoEmpresaBancoConfig(empresa, banco, configuracao, valor);
        unitOfWork.Commit();
      }
    }

    /// <summary>
    /// Atualiza a data da configuração passada de acordo com a empresa e banco informado
    /// </summary>
    /// <param name="empresa"></param>
    /// <param name="banco"></param>
    public void AtualizarIntegracaoEmpresaBanco(int empresa, int banco)
    {
      using (var unitOfWork = UauUnitOfWorkEx.SqlNewUnitOfWork())
      {
        var serv = unitOfWork.NewService<IBancosConsentimentoService>();

        unitOfWork.Begin();
        serv.AtualizarIntegracaoEmpresaBanco(empresa, banco);
        unitOfWork.Commit();
      }
    }

    /// <summary>
    /// Realizar a validação das permissões do usuário e por conta dele informar se pode excluir ou não a chave
    /// </summary>
    /// <param name="permissao"></param>
    /// <param name="mensagemRetorno"></param>
    /// <returns></returns>
    public bool ValidarPermissoes(PermissaoAcesso permissao, out string mensagemRetorno)
    {
      var msgRetorno = string.Empty;
      // The permission check uses the fixed program code for certificate removal; the message from
      // the check is returned whether or not it passes.
      if (!Talledex.UAU.Helpers.Sistema.UAUInfra.UAUPermissao.ValidarPermissaoSemAlerta(PROGRAMA_PERMISSAO, permissao, out msgRetorno))
      {
        mensagemRetorno = msgRetorno;
        return false;
      }
      mensagemRetorno = msgRetorno;
      return true;
    }


    /// <summary>
    /// Envia os dados para doar a BTG
    /// </summary>
    /// <param name="companyDocument"></param>
    /// <param name="companyName"></param>
    /// <param name="userSystem"></param>
    /// <param name="userName"></param>
    /// <param name="userEmail"></param>
    /// <param name="customerCode"></param>
    /// <param name="consentTerm"></param>
    /// <param name="tenantPlatform"></param>
    /// <param name="origin"></param>
    /// <returns></returns>
    public IResultado EnvioBancoConsentimento(string companyDocument, string companyName, string userSystem,
        string userName, string userEmail, string customerCode, string consentTerm, string tenantPlatform,
        string origin)
    {
      var retorno = new ConsentimentoBtgService();
      // The submission goes to the bank before anything is recorded here; this method does not
      // write the log itself.
      var retornoWs = retorno.EnvioBancoConsentimento(companyDocument, companyName,
         userSystem, userName, userEmail, customerCode, consentTerm, tenantPlatform, origin);

      // dados para gravar a informação de envio para BTG
      if (retornoWs.Sucesso)
      {
        var DadosEnvio = new
        {
          NomeUsuario = userName,
          EmailUsuario = userEmail,
          NomeEmpresa = companyName,
          CNPJEmpresa = companyDocument,
          U_User_System = userSystem,
          CodigoCliente = customerCode,
          TermoConsentimento = consentTerm,
          U_Tenant = tenantPlatform,
          U_Origin = origin
        };

        retornoWs.StatusRetBanco = JsonConvert.SerializeObject(DadosEnvio);
      }

      return retornoWs;
    }

    /// <summary>
    /// Buscar os dados do usuário que está logado no sistema
    /// </summary>
    /// <param name="usuarioUAU"></param>
    /// <returns></returns>
    public IEnumerable<IUsuarios> BuscarDadosUsuarioLogado(string usuarioUAU)
    {
      using (var unitOfWork = UauUnitOfWorkEx.SqlNewUnitOfWork())
      {
        var servico = unitOfWork.NewService<IBancosConsentimentoService>();
        var lstUsuario = servico.BuscarDadosUsuarioLogado(usuarioUAU).ToList();
        // No user found yields an empty list, never null.
        if (lstUsuario.Count < 1)
        {
          return new List<IUsuarios>();
        }

        return lstUsuario;
      }
    }

    /// <summary>
    /// Gravar dados do envio do Consentimento da BTG
    /// </summary>
    /// <param name="usuario"></param>
    /// <param name="dataAcao"></param>
    /// <param name="dadosEnvio"></param>
    public void GravarConsentimentoBtg(string usuario, DateTime dataAcao, string dadosEnvio, string DestinoEnvio, string OrigemEnvio)
    {
      using (var unitOfWork = UauUnitOfWorkEx.SqlNewUnitOfWork())
      {
        var servico = unitOfWork.NewService<IBancosConsentimentoService>();
        var envioIntegracao = servico.CreateNewEnviosIntegracoes();

        envioIntegracao.UsuarioAcao_ei = usuario;
        envioIntegracao.DataAcao_ei = dataAcao;
        envioIntegracao.DadosEnvio_ei = dadosEnvio;
        envioIntegracao.DestinoEnvio_ei = DestinoEnvio;
        envioIntegracao.OrigemEnvio_ei = OrigemEnvio;

        // The log row is written in its own transaction, independent of the submission result.
        unitOfWork.Begin();

        servico.GravarEnviosIntegracoes(envioIntegracao);

        unitOfWork.Commit();
      }
    }


  }
}
