/*
 * Pix service-factory contract covering authentication, charge registration and queries, webhooks,
 * and CSR or certificate handling. Registrar and the three Consultar methods take no arguments, so
 * they work on data the instance already holds. That data comes from ConfigurarDadosEnvio or
 * ConfigurarDadosConsulta, which must run first.
 */
using System.Collections.Generic;
using Talledex.UAU.Cobranca.Services.Interfaces;

namespace Talledex.UAU.Cobranca.Services.Fabricas
{
    public interface IServiceFactory
    {
        IResultado Autenticar();

        void ConfigurarDadosEnvio(IDTOPixGenerico dados);

        void ConfigurarDadosConsulta(IDTOConsulta consulta);

        IResultado Registrar();

        IResultado ConsultarPixQRCode();

        IEnumerable<IResultado> ConsultarPixPeriodo();

        IResultado ConsultarPixTxID();

        IResultado RemoverWebHook(string parametro);

        IResultado RegistrarWebHook(string parametro, string url);

        IResultado ConsultarWebHook();

        /// <summary>
        /// Two overloads: this one identifies the account by company and billing-standard codes,
        /// and the next one takes the CSR text and a token directly.
        /// </summary>
        IResultado EnvioArquivoCSR(short empresa, int padraoCobranca);

        IResultado EnvioArquivoCSR(string csr, string token);

        IResultado RenovarArquivoCSR(string csr, string token, string certificado);

        IResultado ObterAccessToken(short empresa, int padraoCobranca);

        IResultado RenovacaoCertificado(short empresa, int padraoCobranca);

        IResultado GerarCertificado(string CN, string OU, string L, string ST, string Token, short empresa, int padraoCobranca, string usrCad);

        /// <summary>
        /// Extends GerarCertificado's parameters with the client secret, the current certificate
        /// content and a flag telling whether it has already expired.
        /// </summary>
        IResultado RenovarCertificado(string CN, string OU, string L, string ST, string Token, short empresa, int padraoCobranca, string usrCad, string clientSecret, string certificadoCrt, bool certificadoVencido);
    }

}
