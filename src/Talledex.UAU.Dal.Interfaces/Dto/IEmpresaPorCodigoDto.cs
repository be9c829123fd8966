/*
 * Company record extending IDataBase with code, description, city and UF, plus integration
 * credentials, certificates, session key, token and a consent flag. Several values appear in more
 * than one form, such as plain, Cript and Decript strings.
 */
using Talledex.UAU.Dal.Dapper.Interfaces;

namespace Talledex.UAU.Dal.Interfaces.Dto
{
    public interface IEmpresaPorCodigoDto : IDataBase
    {
        int Codigo_emp { get; set; }
        string Desc_emp { get; set; }
        string Cidade_emp { get; set; }
        string UF_emp { get; set; }
        string ClientId { get; set; }
        string ClientSecret { get; set; }
        string Certificado { get; set; }
        string CertificadoCSR { get; set; }
        string CertificadoCRT { get; set; }
        /// <summary>
        /// ChaveSessao is a byte array, while ChaveSessaoDecript and ChaveSessaoCript hold string
        /// forms of the session key.
        /// </summary>
        byte[] ChaveSessao { get; set; }
        string ChaveSessaoDecript { get; set; }
        string Token { get; set; }
        string ClientIdCript { get; set; }
        string TokenTempCript { get; set; }
        string ChaveSessaoCript { get; set; }
        /// <summary>
        /// Consentimento is a bool, so it has no unset state apart from false.
        /// </summary>
        bool Consentimento { get; set; }
        string CertificadoBase64 { get; set; }

    }
}
