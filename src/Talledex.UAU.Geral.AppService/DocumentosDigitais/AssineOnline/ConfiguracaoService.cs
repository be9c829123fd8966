using Talledex.UAU.AppService.Core.AppInicialize;
using Talledex.UAU.AppService.Core.Helpers;
using Talledex.UAU.Dal.Interfaces.Dto;
using Talledex.UAU.Dal.Interfaces.Entity;
using Talledex.UAU.DocumentosDigitais.AssineOnline;
using Talledex.UAU.DocumentosDigitais.Helpers;
using Talledex.UAU.DocumentosDigitais.Interfaces.AssineOnline;
using Talledex.UAU.Geral.AppService.DocumentosDigitais.Interfaces;
using Talledex.UAU.Geral.AppService.DocumentosDigitais.Interfaces.AssineOnline;
using Talledex.UAU.Injector.Clientes;
using System;
using System.Collections.Generic;


namespace Talledex.UAU.Geral.AppService.DocumentosDigitais.AssineOnline
{
    /// <summary>
    /// Serviço de controle de informações do Login no Assine OnLine
    /// </summary>
    public class ConfiguracaoService
    {
        #region variaveis

        private IConfiguracao dominio { get; set; }
        #endregion

        #region Eventos

        /// <summary>
        /// Evento gerado a cada retorno de status do sistema
        /// </summary>
        public event GenericoEventHandler<string> Executando;
        #endregion

        #region Construtores

        public ConfiguracaoService()
        {
            // The domain object is created per service instance. Its status event is forwarded
            // through Executando.
            dominio = FabricaServicos.CriarInstanciaObjeto<IConfiguracao>();
            dominio.Executando += Dominio_Executando;
        }
        #endregion

        #region Event

        private void Dominio_Executando(object sender, DocumentosDigitaisEventArgs e)
        {
            Executando?.Invoke(this, new GenericoEventArgs<String>(e.Mensagens, e.Sucesso));
        }
        #endregion

        #region Metodos

        /// <summary>
        /// Retorna a url de integração para redirecinamento baseada no ambiente de teste ou produção
        /// </summary>
        /// <returns>string Url de redirecinamento</returns>
        public string BuscarUrlRedirecionamento()
        {
            return dominio.BuscarUrlRedirecionamento();
        }

        /// <summary>
        /// Retorna a configuração do usuário cadastrado no banco de dados
        /// </summary>
        /// <typeparam name="T">IConfiguracaoModel</typeparam>
        /// <returns></returns>
        public T ConsultarConfiguracao<T>() where T : class, IConfiguracaoModel
        {
            //Instancia a classe IConfiguracaoModel que pertence a appService
            T value = Activator.CreateInstance<T>();

            //Consulta no Banco as configurações do usuário
            List<IIntegracaoConfig> config = dominio.ConsultarConfiguracaoUsuario();

            //Verifica se encontrou a configuração e retorna para quem chamou
            if (config == null || config.Count == 0)
            {
                return value;
            }

            //Converte a configuração da tabela para o service
            foreach (IIntegracaoConfig item in config)
            {
                // Keys are matched exactly, case included. Unknown keys are ignored, and if a key
                // repeats, the last row wins.
                switch (item.Configuracao_intc)
                {
                    case "username":
                        value.UserName = item.Valor_intc;
                        break;
                    case "password":
                        value.PassWord = item.Valor_intc;
                        break;
                }
            }

            return value;
        }

        /// <summary>
        /// Verifica se o usuario e senha estão corretos após enviar para o AssineOnline
        /// </summary>
        /// <typeparam name="T">IConfiguracaoModel</typeparam>
        /// <param name="value">T</param>
        /// <returns></returns>
        public bool ValidarUsuarioESenha<T>(T value) where T : class, IConfiguracaoModel
        {
            // The credentials are checked with the provider using the values in the model, not the
            // ones stored in the database.
            return dominio.VerificarUsuarioESenha(value.UserName, value.PassWord);
        }

        /// <summary>
        /// Grava o usuario e senha validado na tabela do banco de dados
        /// </summary>
        /// <typeparam name="T">IConfiguracaoModel</typeparam>
        /// <param name="value">T</param>
        /// <returns></returns>
        public bool GravarConfiguracao<T>(T value) where T : class, IConfiguracaoModel
        {
            // The Ativo flag is stored together with the credentials. This method does not
            // validate them first.
            return dominio.GravarConfiguracao(value.UserName, value.PassWord, value.Ativo);
        }

        /// <summary>
        /// Retorna true caso tenha limpado com sucesso a tabela do banco de dados onde armazena o usuario e senha
        /// </summary>
        /// <returns></returns>
        public bool LimparConfiguracao()
        {
            return dominio.LimparConfiguracao();
        }

        #endregion
    }
}
