using System.Configuration;

namespace Talledex.UAU.Cobranca.Services.Servicos.Itau
{
    /// <summary>
    /// The credentials the banks' test overloads send (ServicoItau, ServicoAbc, ServicoBradesco) in place of
    /// those of the company's collection standard. The code gives none: they are read from the appSettings
    /// of the same names (MokClientId, MokClientSecret, MokAutorization, MokCertificate); a missing one is null.
    /// </summary>
    public static class MokAutenticacao
    {
        public static string MokClientId() => ConfigurationManager.AppSettings[nameof(MokClientId)];

        public static string MokClientSecret() => ConfigurationManager.AppSettings[nameof(MokClientSecret)];

        public static string MokAutorization() => ConfigurationManager.AppSettings[nameof(MokAutorization)];

        public static string MokCertificate() => ConfigurationManager.AppSettings[nameof(MokCertificate)];
    }
}
