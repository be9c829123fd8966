using System;
using Talledex.UAU.Cobranca.Services.Interfaces;

namespace Talledex.UAU.Cobranca.Services.Servicos.Bradesco
{
    /// <summary>
    /// Certificate renewal of IServiceFactory: this bank's integration only issues a new
    /// certificate (GerarCertificado), so, as for Sicoob, renewal is not available.
    /// </summary>
    public partial class ServicoBradesco
    {
        public IResultado RenovarArquivoCSR(string csr, string token, string certificado)
        {
            throw new NotImplementedException();
        }

        public IResultado RenovarCertificado(string CN, string OU, string L, string ST, string Token, short empresa, int padraoCobranca, string usrCad, string clientSecret, string certificadoCrt, bool certificadoVencido)
        {
            throw new NotImplementedException();
        }
    }
}
