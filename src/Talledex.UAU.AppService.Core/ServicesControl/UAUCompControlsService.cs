namespace Talledex.UAU.AppService.Core.ServicesControl
{
    using System;
    using Talledex.UAU.Comp.UAUControls;

    /// <summary>
    /// Classe que referencia os serviços dos componentes do UAU (em assemblies separados).
    /// </summary>
    public class UAUCompControlsService : IUAUCompControlsService
    {
        #region Atributos

        /// <summary>
        /// Objeto que armazena o serviço a ser consumido.
        /// </summary>
        private IUAUControlsService servico;

        /// <summary>
        /// Objeto da classe concreta que cria o serviço a ser atribuído em <see cref="servico"/>.
        /// </summary>
        private UAUControlsFactory fabrica;

        #endregion

        #region Construtores

        /// <summary>
        /// Construtor da classe <see cref="UAUCompControlsService"/>.
        /// </summary>
        /// <param name="tipo">Elemento que define um componente.</param>
        public UAUCompControlsService(int tipo)
        {
            fabrica = new UAUControlsFactory();
            // The int is cast to the component enum without a range check. Any value other than
            // the three handled below leaves servico null, so the delegating methods only work for
            // those components.
            servico = Crie((EnumUAUControls.UserControls)tipo);
        }

        /// <summary>
        /// Constróe o serviço conforme o tipo de objeto desejado.
        /// </summary>
        /// <param name="componente">Componente do UAU cujo serviço se deseja utilizar.</param>
        /// <returns>Objeto do tipo <see cref="IUAUControlsService"/>.</returns>
        private IUAUControlsService Crie(EnumUAUControls.UserControls componente)
        {
            try
            {
                // Each selection component maps to its own service. A new component needs a case
                // here to get one.
                switch (componente)
                {
                    case EnumUAUControls.UserControls.SelecaoEmpresaObra:
                        return new SelecaoEmpresaObraService();

                    case EnumUAUControls.UserControls.SelecaoBancoConta:
                        return new SelecaoBancoContaService();

                    case EnumUAUControls.UserControls.SelecaoData:
                        return new SelecaoDataService();

                    default:
                        return null;
                }
            }
            catch (Exception)
            {
                throw;
            }
        }
        #endregion

        #region Métodos da interface

        /// <summary>
        /// Grava a altura, largura e posição das colunas, de acordo com as configurações de tamanho (redimensionamento) feitas pelo usuário na tela de desktop.
        /// </summary>
        /// <param name="altura">Altura a ser gravada.</param>
        /// <param name="largura">Largura a ser gravada.</param>
        /// <param name="nomeDoControle">Nome do controle.</param>
        /// <param name="nomeDoFormulario">Nome do formulário.</param>
        /// <param name="usuario">String com o código do usuário que fez a alteração.</param>
        public void GravarLayoutTelaDesktop(int altura, int largura, string nomeDoControle, string nomeDoFormulario, string usuario)
        {
            servico.GravarLayoutTelaDesktop(altura, largura, nomeDoControle, nomeDoFormulario, usuario);
        }

        /// <summary>
        /// Obtém a configuração do carregamento automático dos dados dos componentes de seleção do contexto.
        /// </summary>
        /// <param name="usuario">Código do usuário.</param>
        /// <returns>Objeto que armazena a configuração definida.</returns>
        public UAUCompCarregamentoAutomatico ObtenhaConfiguracaoCarregamentoAutomatico(String usuario)
        {
            // The result is parsed by name into EnumUAUControls.CarregamentoAutomatico and then
            // cast by number. The name must therefore exist in that enum, and both enums must
            // share numeric values, or Enum.Parse throws ArgumentException.
            return (UAUCompCarregamentoAutomatico)Enum.Parse(typeof(EnumUAUControls.CarregamentoAutomatico), servico.ObtenhaConfiguracaoCarregamentoAutomatico(usuario).ToString());
        }

        /// <summary>
        /// Obtém a configuração do carregamento automático da obra.
        /// </summary>
        /// <param name="usuario">Código do usuário.</param>
        /// <returns>Configuração do carregamento automático da obra.</returns>
        public int ObtenhaConfiguracaoCarregamentoAutomaticoObra(string usuario)
        {
            return servico.ObtenhaConfiguracaoCarregamentoAutomaticoObra(usuario);
        }

        /// <summary>
        /// Obtém os dados para montar o componente de seleção do contexto
        /// </summary>
        /// <param name="usuario">Código do usuário.</param>
        /// <returns>Objeto que armazena os dados do componente.</returns>
        public Object ObtenhaDados(String usuario)
        {
            // The three ObtenhaDados overloads only forward to the matching overload of the
            // selected service. The shape of the returned object depends on which component was
            // created.
            return servico.ObtenhaDados(usuario);
        }

        /// <summary>
        /// Obtém os dados para montar o componente de seleção do contexto
        /// </summary>
        /// <param name="usuario">Código do usuário.</param>
        /// <param name="empresaAtiva">Código da empresa ativa.</param>
        /// <returns>Objeto que armazena os dados do componente.</returns>
        public Object ObtenhaDados(String usuario, Int16 empresaAtiva)
        {
            return servico.ObtenhaDados(usuario, empresaAtiva);
        }

        /// <summary>
        /// Retorna os dados da obra e empresa conforme passado por parâmetro.
        /// </summary>
        /// <param name="usuario">Código do usuário logado no sistema.</param>
        /// <param name="parametros">Objeto que armazena a lista de parâmetros para a consulta.</param>
        /// <returns>Objeto que armazena os resultados da consulta.</returns>
        public Object ObtenhaDados(String usuario, Object parametros)
        {
            return servico.ObtenhaDados(usuario, parametros);
        }

        /// <summary>
        /// Obtém a configuração de layout do tamanho da tela do desktop.
        /// </summary>
        /// <param name="nomeDoControle">Nome do controle.</param>
        /// <param name="nomeDoFormulario">Nome do formulário.</param>
        /// <param name="usuario">Código do usuário.</param>
        /// <returns>String com o valor a ser gravado.</returns>
        public String ObtenhaLayoutTelaDesktop(string nomeDoControle, string nomeDoFormulario, String usuario)
        {
            return servico.ObtenhaLayoutTelaDesktop(nomeDoControle, nomeDoFormulario, usuario);
        }

        /// <summary>
        /// Obtém os dados da última utilização do contexto.
        /// </summary>
        /// <param name="usuario">Código do usuário.</param>
        /// <returns>String com os dados da última utilização do contexto.</returns>
        public String ObtenhaPadrao(Object usuario)
        {
            // usuario is typed Object here and passed on unchanged. The service decides how it is
            // interpreted.
            return servico.ObtenhaPadrao(usuario);
        }

        /// <summary>
        /// Obtém os dados das últimas utilizações do contexto.
        /// </summary>
        /// <param name="usuario">Código do usuário.</param>
        /// <returns>String com os dados do padrão do contexto.</returns>
        public String ObtenhaTodas(Object usuario)
        {
            return servico.ObtenhaTodas(usuario);
        }

        /// <summary>
        /// Obtém os dados das últimas utilizações do contexto.
        /// </summary>
        /// <param name="usuario">Código do usuário.</param>
        /// <returns>String com os dados das últimas utilizações do contexto.</returns>
        public String ObtenhaUltimasUtilizadas(Object usuario)
        {
            return servico.ObtenhaUltimasUtilizadas(usuario);
        }

        /// <summary>
        /// Salva a configuração do carregamento automático dos dados dos componentes de seleção do contexto.
        /// </summary>
        /// <param name="usuario">Código do usuário.</param>
        /// <param name="configuracao">Configuração a ser salva.</param>
        public void SalveConfiguracaoCarregamentoAutomatico(String usuario, UAUCompCarregamentoAutomatico configuracao)
        {
            // This is the reverse of the read above: parse by name into
            // UAUCompCarregamentoAutomatico, then cast by number. Both enums must keep the same
            // names and values.
            servico.SalveConfiguracaoCarregamentoAutomatico(usuario, (EnumUAUControls.CarregamentoAutomatico)Enum.Parse(typeof(UAUCompCarregamentoAutomatico), configuracao.ToString()));
        }

        /// <summary>
        /// Salva os dados da seleção atual.
        /// </summary>
        /// <param name="dadosPadrao">Seleção atual.</param>
        /// <param name="usuario">Código do usuário.</param>
        public void SalvePadrao(String dadosPadrao, String usuario)
        {
            servico.SalvePadrao(dadosPadrao, usuario);
        }

        /// <summary>
        /// Salva os dados da última utilização.
        /// </summary>
        /// <param name="ultimasUtilizadas">Seleção atual.</param>
        /// <param name="usuario">Código do usuário.</param>
        public void SalveUltimasUtilizadas(String ultimasUtilizadas, String usuario)
        {
            servico.SalveUltimasUtilizadas(ultimasUtilizadas, usuario);
        }
        #endregion
    }
}
