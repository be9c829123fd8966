/*
 * Contract for listing certificate names and retrieving the X509 certificate that matches one of
 * them.
 */
using System.Collections.Generic;
using System.Security.Cryptography.X509Certificates;

namespace Talledex.UAU.EmprestimoFolha.Interfaces.Proxy
{
    public interface ICertificadosProxy
    {
        List<string> GetNomesCertificado();

        X509Certificate2 GetCertificado(string nomeCert);
    }
}
