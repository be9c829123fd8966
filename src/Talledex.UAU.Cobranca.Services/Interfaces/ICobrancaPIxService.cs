/*
 * Pix billing service contract. Its operations map to IServiceFactory, but each call also carries
 * the bank code, or an IDTOConsulta that holds the bank, company and billing standard, so it can
 * pick the right configuration. It adds cancellation by sale and parcel, processing of returns,
 * reprinting and certificate conversion.
 */
using System.Collections.Generic;
using Talledex.UAU.Cobranca.Services.Modelos;


namespace Talledex.UAU.Cobranca.Services.Interfaces
{
    public interface ICobrancaPixService
    {
        IEnumerable<IResultado> RegistrarCobranca(IEnumerable<IDTOPixGenerico> dtoCobrancas);

        IResultado ConsultarCobrancaTxId(IDTOConsulta consulta);

        IEnumerable<IResultado> ConsultarCobrancaPorPeriodo(IDTOConsulta consulta);

        IResultado ConsultarQrCode(IDTOConsulta consulta);

        IResultado RegistrarWebhook(IDTOConsulta parametros);

        IResultado ConsultarWebhook(IDTOConsulta consulta);

        IResultado ExcluirWebhook(IDTOConsulta parametros);

        /// <summary>
        /// TXID is optional and null by default, and tipoBusca is passed along with the sale keys.
        /// </summary>
        IResultado CancelarPixStatus(int status, string obra, int numeroVenda, int Empresa, int tipoBusca, string TXID = null);

        /// <summary>
        /// Parcel fields are optional, so a call can target a whole sale or a single parcel.
        /// </summary>
        IResultado CancelandoPixDaVendaPorTipoBusca(string obra, int numeroVenda, int Empresa, int status, int tipoBusca, int numeroParcela = 0, string tipoParcela = "", int numParcGer = 0);

        /// <summary>
        /// Takes no input and returns a string, so its input comes from the implementation's own
        /// sources.
        /// </summary>
        string ProcessarRetornoCobrancasPixProUAU();

        IResultado EnvioArquivoCSR(short empresa, int padraoCobranca, int codigoBanco);

        IResultado EnvioArquivoCSR(string csr, string token);

        IResultado ObterAccessToken(short empresa, int padraoCobranca, int codigoBanco);

        IResultado RenovacaoCertificado(short empresa, int padraoCobranca, int codigoBanco);

        /// <summary>
        /// Takes a path and returns a string; the name says the certificate is returned as base64.
        /// </summary>
        string ConverterCertificadoBase64(string caminho);

        /// <summary>
        /// Answers yes or no for one parcel of a proposal, identified by proposal, parcel number,
        /// parcel type and general parcel number.
        /// </summary>
        bool ParcelaPropostaPossuiCobrancaPixAtiva(int numeroProposta, int numeroParcela, string tipoParcela, int numeroParcelaGeral);

        IReimpressao ReimprimirCobrancaPix(string txid);

        IResultado GerarCertificado(string CN, string OU, string L, string ST, string Token, short empresa, int padraoCobranca, string usrCad, int codigoBanco);

        IResultado RenovarCertificado(string CN, string OU, string L, string ST, string Token, short empresa, int padraoCobranca, string usrCad, int codigoBanco, string clientSecret, string certificadoCrt, bool certificadoVencido);


    }
}
