/*
 * Carries a company looked up by code (number, description, city and UF) together with client
 * credentials, certificate text in several properties, a session key held as bytes in ChaveSessao
 * and as the strings ChaveSessaoDecript and ChaveSessaoCript, tokens, and a consent flag. The
 * class only stores these values.
 */
using Talledex.UAU.Dal.Interfaces;
using Talledex.UAU.Dal.Interfaces.Dto;
using System;

namespace Talledex.UAU.Dal.Dto.Models
{
    /// <summary>
    /// Marker class over its interface. GetType only forwards to the base.
    /// </summary>
    public class EmpresaPorCodigoDto : IEmpresaPorCodigoDto, IDataBase
    {
        public Type GetType()
        {
            return base.GetType();
        }

        public int Codigo_emp { get; set; }
        public string Desc_emp { get; set; }
        public string Cidade_emp { get; set; }
        public string UF_emp { get; set; }
        public string ClientId { get; set; }
        public string ClientSecret { get; set; }
        public string Certificado { get; set; }
        public string CertificadoCSR { get; set; }
        public string CertificadoCRT { get; set; }
        /// <summary>
        /// ChaveSessao is the only array here and stays null until it is set. Assigning it copies
        /// the reference, so two instances given the same array share its contents.
        /// </summary>
        public byte[] ChaveSessao { get; set; }
        public string ChaveSessaoDecript { get; set; }
        public string Token { get; set; }
        public string ClientIdCript { get; set; }
        public string TokenTempCript { get; set; }
        public string ChaveSessaoCript { get; set; }
        /// <summary>
        /// Consentimento reads false until it is set.
        /// </summary>
        public bool Consentimento { get; set; }
        public string CertificadoBase64 { get; set; }
    }
}
