using System;
using Talledex.UAU.Cobranca.Services.Interfaces;

namespace Talledex.UAU.Cobranca.Services.Fabricas
{
    /// <summary>
    /// Certificate operations of IServiceFactory. This bank's integration issues no certificate
    /// through its API, so, as for Sicoob, they are not available.
    /// </summary>
    public partial class ServicoAbc
    {
        public IResultado EnvioArquivoCSR(short empresa, int padraoCobranca)
        {
            throw new NotImplementedException();
        }

        public IResultado EnvioArquivoCSR(string csr, string token)
        {
            throw new NotImplementedException();
        }

        public IResultado RenovarArquivoCSR(string csr, string token, string certificado)
        {
            throw new NotImplementedException();
        }

        public IResultado RenovacaoCertificado(short empresa, int padraoCobranca)
        {
            throw new NotImplementedException();
        }

        public IResultado GerarCertificado(string CN, string OU, string L, string ST, string Token, short empresa, int padraoCobranca, string usrCad)
        {
            throw new NotImplementedException();
        }

        public IResultado RenovarCertificado(string CN, string OU, string L, string ST, string Token, short empresa, int padraoCobranca, string usrCad, string clientSecret, string certificadoCrt, bool certificadoVencido)
        {
            throw new NotImplementedException();
        }
    }
}
