/*
 * Declares a contract for saving and reading per-user control settings, always keyed by a user
 * argument, and two enums with explicit integer values.
 */
using System;

namespace Talledex.UAU.AppService.Core.ServicesControl
{
    public interface IUAUCompControlsService
    {
        void SalveConfiguracaoCarregamentoAutomatico(string usuario, UAUCompCarregamentoAutomatico configuracao);
        void SalvePadrao(string dadosPadrao, string usuario);
        void SalveUltimasUtilizadas(string ultimasUtilizadas, string usuario);
        /// <summary>
        /// The same three keys, control name, form name and user, are what ObtenhaLayoutTelaDesktop
        /// takes to return the stored layout as a string.
        /// </summary>
        void GravarLayoutTelaDesktop(Int32 altura, Int32 largura, string nomeDoControle, string nomeDoFormulario, string usuario);

        /// <summary>
        /// These getters take the user as Object, while the save methods take a string.
        /// </summary>
        string ObtenhaUltimasUtilizadas(Object usuario);
        string ObtenhaPadrao(Object usuario);

        string ObtenhaTodas(Object usuario);
        /// <summary>
        /// The overloads differ only in their second argument: none, a short, or an Object.
        /// </summary>
        Object ObtenhaDados(string usuario);
        Object ObtenhaDados(string usuario, short empresaAtiva);
        Object ObtenhaDados(string usuario, Object parametros);

        UAUCompCarregamentoAutomatico ObtenhaConfiguracaoCarregamentoAutomatico(string usuario);

        Int32 ObtenhaConfiguracaoCarregamentoAutomaticoObra(string usuario);

        string ObtenhaLayoutTelaDesktop(string nomeDoControle, string nomeDoFormulario, string usuario);
    }

    public enum UAUCompUserControls
    {
        SelecaoEmpresaObra = 0,
        SelecaoBancoConta = 1,
        SelecaoData = 2
    }

    /// <summary>
    /// SalveConfiguracaoCarregamentoAutomatico takes this type, and
    /// ObtenhaConfiguracaoCarregamentoAutomatico returns it.
    /// </summary>
    public enum UAUCompCarregamentoAutomatico
    {
        Nenhum = 0,
        Padrao =1,
        UltimoUtilizado = 2
    }
}
