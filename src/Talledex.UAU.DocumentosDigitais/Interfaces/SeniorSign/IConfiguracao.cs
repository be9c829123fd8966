using Talledex.UAU.Dal.Interfaces.Entity;
using Talledex.UAU.DocumentosDigitais.Helpers;
using System;
using System.Collections.Generic;

namespace Talledex.UAU.DocumentosDigitais.Interfaces.SeniorSign
{
    /// <summary>
    /// 
    /// </summary>
    public interface IConfiguracao
    {
        /// <summary>
        /// 
        /// </summary>
        event DocumentosDigitaisEventHandler Executando;

        /// <summary>
        /// 
        /// </summary>
        /// <returns></returns>
        bool GravarConfiguracao(Dictionary<string, object> itens);

        /// <summary>
        /// 
        /// </summary>
        /// <returns></returns>
        IIntegracao ConsultarIntegracao();

        /// <summary>
        /// 
        /// </summary>
        /// <returns></returns>
        List<IIntegracaoConfig> ConsultarConfiguracao();

        /// <summary>
        /// 
        /// </summary>
        /// <returns></returns>
        List<IIntegracaoOpcoesAvancadas> ConsultarOpcoesAvancadas();

        /// <summary>
        /// 
        /// </summary>
        /// <returns></returns>
        bool GravarOpcoesAvancadas(Dictionary<string, Dictionary<string, object>> itens);

        /// <summary>
        /// Valida se o acesso validado é verdadeiro
        /// </summary>
        /// <returns></returns>
        bool VerificarUsuarioESenha(String usuario, string senha, bool producao);

        /// <summary>
        /// 
        /// </summary>
        string KeyUsername { get; }

        /// <summary>
        /// 
        /// </summary>
        string KeyPassword { get; }

        /// <summary>
        /// 
        /// </summary>
        string KeyCancel { get; }

        /// <summary>
        /// 
        /// </summary>
        string KeyViewer { get; }

        /// <summary>
        /// 
        /// </summary>
        string KeyAskGeolocation { get; }

        /// <summary>
        /// 
        /// </summary>
        string KeyInstructions { get; }

        /// <summary>
        /// 
        /// </summary>
        string KeyConectors { get; }

        /// <summary>
        /// 
        /// </summary>
        string KeyFolderPath { get; }

        /// <summary>
        /// 
        /// </summary>
        string KeyDaysToNotify { get; }

        /// <summary>
        /// 
        /// </summary>
        string KeyDaysToExpire { get; }

        /// <summary>
        /// 
        /// </summary>
        string KeyAmbienteProducao { get; }

        /// <summary>
        /// 
        /// </summary>
        string KeyFluxo { get; }

        /// <summary>
        /// 
        /// </summary>
        string KeyProcesso { get; }

        /// <summary>
        /// 
        /// </summary>
        string KeyHabilitado { get; }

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
        /// Validar os processo integrado ao senior sign
        /// </summary>
        /// <param name="processo"></param>
        /// <returns></returns>
        bool ValidarPermProcesso(int processo);

        /// <summary>
        /// Limpa os cadastros de configuração desta integração.
        /// </summary>
        /// <returns></returns>
        bool LimparConfiguracao();
    }
}
