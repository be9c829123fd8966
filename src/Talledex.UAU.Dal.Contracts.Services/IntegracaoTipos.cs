namespace Talledex.UAU.Dal.Contracts.Services
{
    /// <summary>
    /// Fixed integration names, reached only through GetNome_int because the constructor is
    /// private.
    /// </summary>
    public class IntegracaoTipos
    {
        /// <summary>
        /// Created lazily by the first call to GetNome_int.
        /// </summary>
        static IntegracaoTipos valueIntegracao;

        /// <summary>
        /// Retorna o Id de Nome Integração
        /// </summary>
        public static IntegracaoTipos GetNome_int()
        {
            if (valueIntegracao == null)
                valueIntegracao = new IntegracaoTipos();

            return valueIntegracao;
        }

        /// <summary>
        /// Construtor para manter Singleton
        /// </summary>
        IntegracaoTipos() { }

        /// <summary>
        /// Integração entre UAU e outras aplicações [UauApi]
        /// </summary>
        public string UauApi { get => "UauApi"; }

        /// <summary>
        /// Integração para captura de Documentos Digitais Anexos [DocumentosDigitais]
        /// </summary>
        public string DocumentosDigitais { get => "DocumentosDigitais"; }

        /// <summary>
        /// Integração para captura de Contrato Eletronico / Assinatura Digital [DocuSign]
        /// </summary>
        public string DocuSign { get => "DocuSign"; }

        /// <summary>
        /// Integração para captura de Contrato Eletronico / Assinatura Digital [AssineOnLine]
        /// </summary>
        public string AssineOnLine { get => "AssineOnLine"; }

        /// <summary>
        /// Integração para captura de Contrato Eletronico / Assinatura Digital [ClickSign]
        /// </summary>
        public string ClickSign { get => "ClickSign"; }


        /// <summary>
        /// Integração para armazenamento de anexos em repositório na nuvem [AWS]
        /// </summary>
        public string AnexoAWSS3 { get => "AWS S3"; }

        /// <summary>
        /// Integração para armazenamento de anexos em repositório local, configurado no UAU [Local]
        /// </summary>
        public string AnexoLocal { get => "Local"; }

        /// <summary>
        /// Tipo de origem do usuario. Se é utilizado o Impersonate ou User&amp;Password [IMPERSONATE]
        /// </summary>
        public string UserImpersonate { get => "Impersonate"; }

        /// <summary>
        /// Consulta/Inclusão de CPF para o SPC Brasil [SPCBRASIL]
        /// </summary>
        public string SpcBrasil { get => "SPCBrasil"; }


        /// <summary>
        /// Consulta/Inclusão de CPF para o SPC Boa Vista [SPCBOAVISTA]
        /// </summary>
        public string SpcBoaVista { get => "SPCBoaVista"; }

        /// <summary>
        /// Consulta/Inclusão de CPF para o Serasa [SERASA]
        /// </summary>
        public string Serasa { get => "Serasa"; }

        /// <summary>
        /// Validação de Consentimento Bancario [CONSENTBANCARIOPROD]
        /// </summary>
        public string ConsentimentoBancarioProducao { get => "ConsentBancarioProd"; }


        /// <summary>
        /// Validação de Consentimento Bancario [CONSENTBANCARIOHOMO]
        /// </summary>
        public string ConsentimentoBancarioHomologacao { get => "ConsentBancarioHomo"; }

        /// <summary>
        /// Integração SeniorSign Assinatura Digital
        /// </summary>
        public string SeniorSign { get => "SeniorSign"; }
    }
}
