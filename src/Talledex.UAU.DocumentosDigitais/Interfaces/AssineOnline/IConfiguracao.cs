using Talledex.UAU.Dal.Interfaces.Entity;
using Talledex.UAU.DocumentosDigitais.Helpers;
using System;
using System.Collections.Generic;

namespace Talledex.UAU.DocumentosDigitais.Interfaces.AssineOnline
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
        /// GRava no banco de dados os valores de configuração e de Ativo da integração
        /// </summary>
        /// <param name="usuario"></param>
        /// <param name="senha"></param>
        /// <param name="ativo"></param>
        /// <returns></returns>
        bool GravarConfiguracao(String usuario, String senha, byte ativo);

        /// <summary>
        /// GRava no banco de dados os valores de configuração e de Ativo da integração
        /// </summary>
        /// <returns></returns>
        String BuscarUrlRedirecionamento();

        /// <summary>
        /// Busca a configuração do usuário AssineOnline salvo em banco.
        /// </summary>
        /// <returns></returns>
        List<IIntegracaoConfig> ConsultarConfiguracaoUsuario();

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
        /// Limpa os cadastros de configuração desta integração.
        /// </summary>
        /// <returns></returns>
        bool LimparConfiguracao();
    }
}
