using System;
using System.Configuration;
using System.Globalization;
using System.IO;
using System.Linq;
using System.Net;
using System.Security;
using System.Security.Cryptography.X509Certificates;
using System.Text;
using System.Xml.Linq;
using Talledex.UAU.BoletoRegistroOnLine.Bancos.Santander.ObjetoDeValor;

namespace Talledex.UAU.BoletoRegistroOnLine.Bancos.Santander
{
  /// <summary>
  /// Client of the Santander online slip registration (SOAP): a ticket is asked for with the slip
  /// data, then the ticket is registered. Both calls carry the client certificate. The addresses
  /// come from the appSettings "SantanderUrlTicket" and "SantanderUrlCobranca".
  /// </summary>
  public class SantanderService
  {
    private const string SoapEnv = "http://schemas.xmlsoap.org/soap/envelope/";
    private const string NsTicket = "http://impl.webservice.dl.app.bsbr.altec.com/";
    private const string NsCobranca = "http://impl.webservice.ymb.app.bsbr.altec.com/";

    private readonly X509Certificate2 _certificado;
    private readonly Ambiente _ambiente;
    private readonly string _estacao;

    public SantanderService(X509Certificate2 certificado, Ambiente ambiente, string estacao)
    {
      _certificado = certificado;
      _ambiente = ambiente;
      _estacao = estacao;
    }

    /// <summary>
    /// Envelope of the last ticket request.
    /// </summary>
    public string DadosBoletoEnviado { get; private set; }

    /// <summary>
    /// Envelope of the last registration request, with the ticket.
    /// </summary>
    public string TicketEnviado { get; private set; }

    public RetornoTitulo RegistrarBoleto(BoletoSantander boleto, string nsu)
    {
      var retorno = new RetornoTitulo();

      DadosBoletoEnviado = MontarEnvelopeTicket(boleto);
      var respostaTicket = XDocument.Parse(Enviar(ObterUrl("SantanderUrlTicket"), DadosBoletoEnviado));
      var retCode = Valor(respostaTicket, "retCode");
      var ticket = Valor(respostaTicket, "ticket");
      if (retCode != "0" || string.IsNullOrEmpty(ticket))
      {
        retorno.Situacao = string.IsNullOrEmpty(retCode) ? ((int)Talledex.UAU.BoletoRegistroOnLine.Enum.BoletoStatusRegistro.Erro).ToString() : retCode;
        retorno.DescricaoErro.Add("Ticket não gerado: " + Valor(respostaTicket, "message"));
        return retorno;
      }

      TicketEnviado = MontarEnvelopeRegistro(ticket, nsu);
      var respostaRegistro = XDocument.Parse(Enviar(ObterUrl("SantanderUrlCobranca"), TicketEnviado));

      retorno.Situacao = Valor(respostaRegistro, "situacao");
      var titulo = respostaRegistro.Descendants().FirstOrDefault(x => x.Name.LocalName == "titulo");
      if (titulo != null)
      {
        retorno.CodigoBarras = Valor(titulo, "cdBarra");
        retorno.LinhaDigitavel = Valor(titulo, "linDig");
        retorno.NossoNumero = Valor(titulo, "nossoNumero");
      }

      var erros = Valor(respostaRegistro, "descricaoErro");
      if (!string.IsNullOrEmpty(erros))
      {
        retorno.DescricaoErro.AddRange(erros.Split(new[] { '\n', '\r' }, StringSplitOptions.RemoveEmptyEntries).Select(x => x.Trim()));
      }

      return retorno;
    }

    private string MontarEnvelopeTicket(BoletoSantander boleto)
    {
      var instrucoes = boleto.Titulo.Instrucoes ?? boleto.InstrucoesDoTitulo;
      var dados = new StringBuilder();
      Action<string, string> entrada = (chave, valor) =>
        dados.Append("<entry><key>").Append(chave).Append("</key><value>").Append(SecurityElement.Escape(valor ?? string.Empty)).Append("</value></entry>");

      entrada("CONVENIO.COD-BANCO", boleto.Convenio.CodigoBanco.ToString("0000"));
      entrada("CONVENIO.COD-CONVENIO", boleto.Convenio.CodigoConvenio.ToString());
      entrada("PAGADOR.TP-DOC", boleto.Pagador.PessoaFisica ? "01" : "02");
      entrada("PAGADOR.NUM-DOC", boleto.Pagador.CpfCnpj);
      entrada("PAGADOR.NOME", boleto.Pagador.Nome);
      entrada("PAGADOR.ENDER", boleto.Pagador.Endereco);
      entrada("PAGADOR.BAIRRO", boleto.Pagador.Bairro);
      entrada("PAGADOR.CIDADE", boleto.Pagador.Cidade);
      entrada("PAGADOR.UF", boleto.Pagador.Uf);
      entrada("PAGADOR.CEP", boleto.Pagador.Cep);
      entrada("TITULO.NOSSO-NUMERO", boleto.Titulo.NossoNumero);
      entrada("TITULO.SEU-NUMERO", boleto.Titulo.SeuNumero);
      entrada("TITULO.DT-VENCTO", Data(boleto.Titulo.DataVencimento));
      entrada("TITULO.DT-EMISSAO", Data(boleto.Titulo.DataEmissao));
      entrada("TITULO.ESPECIE", ((int)boleto.Titulo.Especie).ToString("00"));
      entrada("TITULO.VL-NOMINAL", Numero(boleto.Titulo.Valor));
      if (instrucoes != null)
      {
        entrada("TITULO.PC-MULTA", Numero(instrucoes.PercentualMulta));
        entrada("TITULO.QT-DIAS-MULTA", instrucoes.DiasMulta.ToString("00"));
        entrada("TITULO.PC-JURO", Numero(instrucoes.PercentualJuros));
        entrada("TITULO.TP-DESC", ((int)instrucoes.TipoDesconto).ToString());
        entrada("TITULO.VL-DESC", Numero(instrucoes.ValorDesconto));
        entrada("TITULO.DT-LIMI-DESC", instrucoes.DataLimiteDesconto.HasValue ? Data(instrucoes.DataLimiteDesconto.Value) : string.Empty);
        entrada("TITULO.VL-ABATIMENTO", Numero(instrucoes.ValorAbatimento));
        entrada("TITULO.TP-PROTESTO", ((int)instrucoes.TipoProtesto).ToString());
        entrada("TITULO.QT-DIAS-PROTESTO", instrucoes.DiasProtesto.ToString("00"));
        entrada("TITULO.QT-DIAS-BAIXA", instrucoes.DiasBaixa.ToString("00"));
        entrada("TITULO.TP-PAGAMENTO", ((int)instrucoes.TipoPagamento).ToString());
        entrada("TITULO.QT-PARCIAIS", instrucoes.QuantidadeParciais.ToString("00"));
        entrada("TITULO.TP-VALOR", ((int)instrucoes.TipoValor).ToString());
        entrada("TITULO.VL-PERC-MINIMO", Numero(instrucoes.ValorPercentualMinimo));
        entrada("TITULO.VL-PERC-MAXIMO", Numero(instrucoes.ValorPercentualMaximo));
      }

      return "<soapenv:Envelope xmlns:soapenv=\"" + SoapEnv + "\" xmlns:impl=\"" + NsTicket + "\"><soapenv:Header/><soapenv:Body>" +
             "<impl:create><TicketRequest><dados>" + dados + "</dados><expiracao>100</expiracao><sistema>YMB</sistema></TicketRequest></impl:create>" +
             "</soapenv:Body></soapenv:Envelope>";
    }

    private string MontarEnvelopeRegistro(string ticket, string nsu)
    {
      return "<soapenv:Envelope xmlns:soapenv=\"" + SoapEnv + "\" xmlns:impl=\"" + NsCobranca + "\"><soapenv:Header/><soapenv:Body>" +
             "<impl:registraTitulo><dto>" +
             "<dtNsu>" + DateTime.Now.ToString("ddMMyyyy") + "</dtNsu>" +
             "<estacao>" + SecurityElement.Escape(_estacao) + "</estacao>" +
             "<nsu>" + SecurityElement.Escape(nsu) + "</nsu>" +
             "<ticket>" + SecurityElement.Escape(ticket) + "</ticket>" +
             "<tpAmbiente>" + (_ambiente == Ambiente.Producao ? "P" : "T") + "</tpAmbiente>" +
             "</dto></impl:registraTitulo></soapenv:Body></soapenv:Envelope>";
    }

    private string Enviar(string url, string envelope)
    {
      ServicePointManager.SecurityProtocol = SecurityProtocolType.Tls12;
      var request = (HttpWebRequest)WebRequest.Create(url);
      request.Method = "POST";
      request.ContentType = "text/xml;charset=\"utf-8\"";
      request.Accept = "text/xml";
      request.Headers.Add("SOAPAction", "");
      if (_certificado != null && _certificado.Handle != IntPtr.Zero)
        request.ClientCertificates.Add(_certificado);

      var corpo = Encoding.UTF8.GetBytes(envelope);
      request.ContentLength = corpo.Length;
      using (var stream = request.GetRequestStream())
        stream.Write(corpo, 0, corpo.Length);

      try
      {
        using (var response = request.GetResponse())
        using (var reader = new StreamReader(response.GetResponseStream()))
          return reader.ReadToEnd();
      }
      catch (WebException e) when (e.Response != null)
      {
        // A SOAP fault comes with status 500 and a body worth reading.
        using (var reader = new StreamReader(e.Response.GetResponseStream()))
        {
          var texto = reader.ReadToEnd();
          if (string.IsNullOrEmpty(texto))
            throw;
          return texto;
        }
      }
    }

    private static string ObterUrl(string chave)
    {
      var url = ConfigurationManager.AppSettings[chave];
      if (string.IsNullOrEmpty(url))
        throw new ConfigurationErrorsException("Endereço do serviço Santander não configurado (appSettings \"" + chave + "\").");
      return url;
    }

    private static string Valor(XContainer xml, string nome)
    {
      var elemento = xml.Descendants().FirstOrDefault(x => x.Name.LocalName == nome);
      return elemento == null ? string.Empty : elemento.Value;
    }

    private static string Data(DateTime data)
    {
      return data.ToString("ddMMyyyy");
    }

    // Values go without separators, with two implied decimals: 150.5 becomes "15050".
    private static string Numero(double valor)
    {
      return Math.Round(valor * 100).ToString("0", CultureInfo.InvariantCulture);
    }
  }
}
