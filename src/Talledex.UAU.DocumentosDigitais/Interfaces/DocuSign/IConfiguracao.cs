using Talledex.UAU.Dal.Interfaces.Entity;
using System;
using System.Collections.Generic;

namespace Talledex.UAU.DocumentosDigitais.Interfaces.DocuSign
{
    /// <summary>
    /// DocuSignConfiguracao
    /// </summary>
    public interface IConfiguracao
    {        
        /// <summary>
        /// 
        /// </summary>
        /// <returns></returns>
        bool RealizarConsentimento(String codeDocuSign);

        /// <summary>
        /// 
        /// </summary>
        /// <returns></returns>
        String BuscarUrlConsentimento(string urlRedirecionamento, string integrationKey,string privateKey, Byte ambienteProducao);

        /// <summary>
        /// 
        /// </summary>
        /// <returns></returns>
        String BuscarUrlRedirecionamento();

        /// <summary>
        /// 
        /// </summary>
        /// <returns></returns>
        List<IIntegracaoConfig> ConsultarConfiguracao();

        /// <summary>
        /// 
        /// </summary>
        /// <returns></returns>
        bool GravarConfiguracao(Dictionary<string, string> itens);

        /// <summary>
        /// 
        /// </summary>
        /// <returns></returns>
        IIntegracao ConsultarIntegracao();

        /// <summary>
        /// 
        /// </summary>
        string KeyCode { get; }

        /// <summary>
        /// 
        /// </summary>
        string KEYIntegrationKey { get; }

        /// <summary>
        /// 
        /// </summary>
        string KEYPrivateKey { get; }

        /// <summary>
        /// 
        /// </summary>
        string KEYPublicKey { get; }

        /// <summary>
        /// 
        /// </summary>
        string KEYUserName { get; }

        /// <summary>
        /// 
        /// </summary>
        string KEYRemetente { get; }

        /// <summary>
        /// 
        /// </summary>
        string KEYAmbiente { get; }

        /// <summary>
        /// Pega o nome da Integração
        /// </summary>
        /// <returns></returns>
        string NomeIntegracao { get; }

        /// <summary>
        /// 
        /// </summary>
        string Ativo { get; }

        /// <summary>
        /// Limpa os cadastros de configuração desta integração.
        /// </summary>
        /// <returns></returns>
        bool LimparConfiguracao();
    }
}
