using Talledex.UAU.Dal.Interfaces.Entity;
using Talledex.UAU.DocumentosDigitais.Helpers;
using System;
using System.Collections.Generic;

namespace Talledex.UAU.DocumentosDigitais.Interfaces.ClickSign
{
    /// <summary>
    /// Métodos que a Integração deverá fornecer para configuração
    /// </summary>
    public interface IConfiguracao
    {
        /// <summary>
        /// Evento que para ser utilizado na area de configuração da integração
        /// </summary>
        event DocumentosDigitaisEventHandler Executando;

        /// <summary>
        /// 
        /// </summary>
        /// <param name="token"></param>
        /// <param name="hmac"></param>
        /// <param name="urlProTest"></param>
        /// <param name="ativo"></param>
        /// <returns></returns>
        bool GravarConfiguracao(String token, String hmac, byte urlProTest, byte ativo);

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
        /// Valida se o acesso validado é verdadeiro
        /// </summary>
        /// <returns></returns>
        bool VerificarUsuarioESenha(String usuario, string senha);

        /// <summary>
        /// Pega o nome da Integração
        /// </summary>
        /// <returns></returns>
        string NomeIntegracao { get; }


        /// <summary>
        /// 
        /// </summary>
        string KEY_token { get; }

        /// <summary>
        /// 
        /// </summary>
        string KEY_hmac { get; }

        /// <summary>
        /// 
        /// </summary>
        string KEY_urlProducao { get; }

        /// <summary>
        /// Limpa os cadastros de configuração desta integração.
        /// </summary>
        /// <returns></returns>
        bool LimparConfiguracao();
    }
}
