/*
 * Links the receivables-registration process to the database and turns the remote registry's error
 * lists into messages. Each data method opens its own SQL unit of work, asks it for an
 * IRegistroRecebiveisService, delegates one call to it and lets the using block dispose the unit
 * of work. The writes, and the query for transmitted projects, are wrapped in Begin and Commit.
 * The message methods turn a list of ErrosRetorno into multi-line Portuguese text, and two of them
 * wrap that text in a BadRequest result with an Error message. ValidarUsuario loads a project's
 * configuration into the shared credential and URL fields of this partial class, then requires
 * ObterTokenAcesso to succeed and leave a non-null access token.
 */
namespace Talledex.UAU.RegistroRecebiveis
{
    using System;
    using System.Runtime.Remoting;
    using System.Collections.Generic;
    using System.Linq;
    using System.Text;
    using Newtonsoft.Json.Linq;
    using Newtonsoft.Json;

    using Talledex.UAU.RegistroRecebiveis.Interfaces;
    using Talledex.UAU.RegistroRecebiveis.Tools;
    using Talledex.UAU.RegistroRecebiveis.Modelos;

    using Talledex.UAU.Api.Client.Core.Servicos.RestSharp;

    using Talledex.UAU.Dal.Contracts;
    using Talledex.UAU.Dal.Contracts.Services;
    using Talledex.UAU.Dal.Interfaces.Dto;
    using Talledex.UAU.Dal.Interfaces.Entity;

    using Talledex.UAU.Helpers.Execucao;

    using Talledex.UAU.Injector.Clientes;

    using RestSharp;

    /// <summary>
    /// Classe com os processos para o RegistroRecebiveis
    /// </summary>
    internal partial class RegistroRecebiveis : ApiBase, IRegistroRecebiveis
    {
        /// <summary>
        ///     Funcão que carrega os dados do Registro REcebiveis
        /// </summary>
        /// <param name="idMapa">
        ///     Identificador do empreendimento
        /// </param>
        /// <returns>
        ///     Entidade RegistroRecebiveisEmpreendimento
        /// </returns>
        public IRegistroRecebiveisEmpreendimentoDto ConsultarRegistroRecebiveisEmpreendimentoDto(int idMapa)
        {
            // Every call gets a fresh unit of work, so calls of this class share no connection or
            // transaction, and the service taken from it is used only inside the using block.
            using (IUauSqlUnitOfWork UnitOfWork = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                IRegistroRecebiveisService service = UnitOfWork.NewService<IRegistroRecebiveisService>();

                // The service result is returned directly, with no mapping, and the unit of work
                // is disposed as the method returns.
                return service.ConsultarRegistroRecebiveisEmpreendimento(idMapa);
            }
        }

        /// <summary>
        ///     Funcão que carrega os dados das Unidades
        /// </summary>
        /// <param name="mapa">
        ///     Identificador do empreendimento
        /// </param>
        /// <returns>
        ///     Entidade ConsultarUnidades
        /// </returns>
        public IEnumerable<IUnidadeDto> ConsultarUnidades(int mapa)
        {
            // Follows the same open, delegate and dispose pattern as
            // ConsultarRegistroRecebiveisEmpreendimentoDto, with no Begin or Commit, so this
            // method starts no explicit transaction.
            using (IUauSqlUnitOfWork UnitOfWork = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                IRegistroRecebiveisService service = UnitOfWork.NewService<IRegistroRecebiveisService>();

                return service.ConsultarUnidades(mapa);
            }
        }

        /// <summary>
        ///     Funcão que carrega os dados do QuadraTorre
        /// </summary>
        /// <param name="mapa">
        ///     Identificador do empreendimento
        /// </param>
        /// <returns>
        ///     Entidade ConsultarQuadraTorre
        /// </returns>
        public IEnumerable<IQuadraTorreDto> ConsultarQuadraDto(int mapa)
        {
            // Same pattern as ConsultarUnidades; mapa is passed through unchecked, so any check of
            // the identifier is left to the service.
            using (IUauSqlUnitOfWork UnitOfWork = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                IRegistroRecebiveisService service = UnitOfWork.NewService<IRegistroRecebiveisService>();

                return service.ConsultarQuadraTorreDto(mapa);
            }
        }

        /// <summary>
        ///     Funcão que carrega os empreendimentos transmitidos
        /// </summary>
        /// <returns>
        ///     Entidade IRegistroRecVisEmpreenDto
        /// </returns>
        public IEnumerable<IRegistroRecVisEmpreenDto> ConsultarEmpreendimentosTransmitidos()
        {
            using (IUauSqlUnitOfWork UnitOfWork = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                IRegistroRecebiveisService service = UnitOfWork.NewService<IRegistroRecebiveisService>();

                // Unlike the other reads, this query sits between Begin and Commit on its own unit
                // of work.
                UnitOfWork.Begin();

                var retorno = service.ConsultarEmpreendimentosTransmitidos();

                // Commit runs before the result is returned; if the service call throws, Commit is
                // skipped and the exception leaves through the using block, which disposes the
                // unit of work.
                UnitOfWork.Commit();

                return retorno;
            }
        }
        /// <summary>
        ///     Funcão que insere os dados do RegistroRecebiveisEmpreendimento
        /// </summary>
        /// <param name="obj">
        ///     Registro do empreendimento
        /// </param>
        public void InserirRegistroRecebiveisEmpreendimento(IRegistroRecebiveisEmpreendimento obj)
        {
            using (IUauSqlUnitOfWork UnitOfWork = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {

                IRegistroRecebiveisService service = UnitOfWork.NewService<IRegistroRecebiveisService>();

                // Every write method here uses the same order of Begin, service call and Commit;
                // if the insert throws, Commit is never reached and the using block disposes the
                // unit of work without it.
                UnitOfWork.Begin();

                service.InserirRegistroRecebiveisEmpreendimento(obj);

                UnitOfWork.Commit();
            }
        }

        /// <summary>
        ///     Funcão que atualiza os dados do RegistroRecebiveisEmpreendimento
        /// </summary>
        /// <param name="obj">
        ///     Registro do empreendimento
        /// </param>
        public void AtualizarRegistroRecebiveisEmpreendimento(IRegistroRecebiveisEmpreendimento obj)
        {
            // Mirrors InserirRegistroRecebiveisEmpreendimento, with the service's update call in
            // place of the insert; obj is handed over without a null check.
            using (IUauSqlUnitOfWork UnitOfWork = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {

                IRegistroRecebiveisService service = UnitOfWork.NewService<IRegistroRecebiveisService>();

                UnitOfWork.Begin();

                service.AtualizarRegistroRecebiveisEmpreendimento(obj);

                UnitOfWork.Commit();
            }
        }

        /// <summary>
        ///     Funcão que insere os dados do RegistroRecebiveisQuadraTorre
        /// </summary>
        /// <param name="obj">
        ///     Registro da quadra/torre
        /// </param>
        public void InserirRegistroRecebiveisQuadraTorre(IRegistroRecebiveisQuadraTorre obj)
        {
            // Same transactional pattern for a quadra/torre record; each call commits on its own,
            // so inserting three records through this method gives three separate commits.
            using (IUauSqlUnitOfWork UnitOfWork = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {

                IRegistroRecebiveisService service = UnitOfWork.NewService<IRegistroRecebiveisService>();

                UnitOfWork.Begin();

                service.InserirRegistroRecebiveisQuadraTorre(obj);

                UnitOfWork.Commit();
            }
        }

        /// <summary>
        ///     Funcão que atualiza os dados do RegistroRecebiveisQuadraTorre
        /// </summary>
        /// <param name="obj">
        ///     Registro da quadra/torre
        /// </param>
        public void AtualizarRegistroRecebiveisQuadraTorre(IRegistroRecebiveisQuadraTorre obj)
        {
            // Updates one quadra/torre record in its own unit of work and commit, like the insert
            // above.
            using (IUauSqlUnitOfWork UnitOfWork = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {

                IRegistroRecebiveisService service = UnitOfWork.NewService<IRegistroRecebiveisService>();

                UnitOfWork.Begin();

                service.AtualizarRegistroRecebiveisQuadraTorre(obj);

                UnitOfWork.Commit();
            }
        }

        /// <summary>
        ///     Funcão que trata o retorno de um erro de validação do cluster CERC
        /// </summary>
        /// <param name="errosRetorno">
        ///     Erros retornados pela integração
        /// </param>
        /// <param name="request">
        ///     Conteúdo enviado
        /// </param>
        /// <param name="dadosTransmitidos">
        ///     Log da transmissão
        /// </param>
        public IResultValue<bool> MensagemRetornoValidacao(List<ErrosRetorno> errosRetorno, string request, string dadosTransmitidos)
        {
            try
            {
                // The result starts empty and is filled below with a false value, a BadRequest
                // status and one Error message that holds the whole text.
                IResultCreate<bool> resultado = ResultValueEx.NewResultValue<bool>();

                StringBuilder mensagem = new StringBuilder();
                // The message is laid out in this order: a header and a blank line, the
                // transmission log, the alert header, one line per returned error description, a
                // blank line, the header for the sent content, the request, and a final blank
                // line. With two errors "A" and "B", the descriptions appear as two consecutive
                // lines between the alert header and that blank line.
                mensagem.AppendLine("A transmissão do registro de recebíveis retornou o seguinte log: ").AppendLine();
                mensagem.AppendLine(dadosTransmitidos);

                mensagem.AppendLine("A falha na transmissão retornou o seguinte alerta da integração:");

                // An empty list leaves the alert header followed directly by the blank line; a
                // null list makes foreach throw a NullReferenceException, which the catch
                // rethrows.
                foreach (ErrosRetorno erroRetorno in errosRetorno)
                {
                    mensagem.AppendLine(erroRetorno.descricao);
                }

                mensagem.AppendLine().AppendLine("Conteúdo enviado que originou o erro: ");
                mensagem.AppendLine(request).AppendLine();

                // The false value marks the validation as failed, so callers that read the value
                // and callers that read Status both see a failure.
                resultado.AddResultValid(false);
                resultado.Status = StatusReturn.BadRequest;
                resultado.AddMessage(mensagem.ToString(), StatusPendencia.Error);

                return resultado;
            }
            catch (Exception)
            {
                throw;
            }
        }

        /// <summary>
        ///     Funcão que trata o retorno de um erro de inativacao do cluster CERC
        /// </summary>
        /// <param name="errosRetorno">
        ///     Erros retornados pela integração
        /// </param>
        /// <param name="request">
        ///     Conteúdo enviado
        /// </param>
        /// <param name="dadosTransmitidos">
        ///     Log da inativação
        /// </param>
        public IResultValue<List<long>> MensagemRetornoInativacao(List<ErrosRetorno> errosRetorno, string request, string dadosTransmitidos)
        {
            try
            {
                // Builds the same layout as MensagemRetornoValidacao, worded for the inactivation
                // of quadras/torres, including the same handling of empty and null error lists.
                IResultCreate<List<long>> resultado = ResultValueEx.NewResultValue<List<long>>();

                StringBuilder mensagem = new StringBuilder();
                mensagem.AppendLine("A inativção da(s) quadra(s)/torre(s) retornou o seguinte log: ").AppendLine();
                mensagem.AppendLine(dadosTransmitidos);

                mensagem.AppendLine("A falha na inativação retornou o seguinte alerta da integração:");

                foreach (ErrosRetorno erroRetorno in errosRetorno)
                {
                    mensagem.AppendLine(erroRetorno.descricao);
                }

                mensagem.AppendLine().AppendLine("Conteúdo enviado que originou o erro: ");
                mensagem.AppendLine(request).AppendLine();

                // No value is added here, unlike MensagemRetornoValidacao, so the list in the
                // result stays whatever NewResultValue starts with; only the BadRequest status and
                // the Error message report the failure.
                resultado.Status = StatusReturn.BadRequest;
                resultado.AddMessage(mensagem.ToString(), StatusPendencia.Error);

                return resultado;
            }
            catch (Exception)
            {
                throw;
            }
        }



        /// <summary>
        ///     Funcão que monta a mensagem de um erro retornado pelo cluster CERC
        /// </summary>
        /// <param name="errosRetorno">
        ///     Erros retornados pela integração
        /// </param>
        public string ObterErroCerc(List<ErrosRetorno> errosRetorno)
        {
            try
            {
                // Produces only the alert section of the other two message methods, one
                // description per line plus a trailing blank line, and returns plain text with no
                // status; an empty list yields just the header and the blank line.
                StringBuilder mensagem = new StringBuilder();
                mensagem.AppendLine("A falha na transmissão retornou o seguinte alerta da integração:");

                foreach (ErrosRetorno erroRetorno in errosRetorno)
                {
                    mensagem.AppendLine(erroRetorno.descricao);
                }

                mensagem.AppendLine();

                return mensagem.ToString();
            }
            catch (Exception)
            {
                throw;
            }
        }

        /// <summary>
        ///     Funcão que executa os calculos do CERC
        /// </summary>
        /// <param name="parametrosVendas">
        ///     Parâmetros das vendas
        /// </param>
        public string CalcularDadosCerc(string parametrosVendas, out string[] mensagens, bool valorPresente = false)
        {
            try
            {
                string returnCallRack = string.Empty;
                // The out parameter must be assigned on every path, and this code only ever sets
                // it to an empty array, so callers receive zero messages from this method.
                mensagens = new string[] { };

                using (IUauSqlUnitOfWork UnitOfWork = UauUnitOfWorkEx.SqlNewUnitOfWork())
                {
                    IRegistroRecebiveisService service = UnitOfWork.NewService<IRegistroRecebiveisService>();

                    // The result of ExecutarCalculo is returned unchanged; parametrosVendas is
                    // passed as received, and valorPresente keeps its default of false unless the
                    // caller sets it.
                    returnCallRack = ExecutarCalculo(parametrosVendas, valorPresente);
                }
                return returnCallRack;
            }

            catch (Exception)
            {
                throw;
            }
        }

        public void ValidarUsuario(int mapaProjeto)
        {
            // The query object is stored in the consultaRecebiveis field, replacing any earlier
            // instance, and is then used to read the project's general configuration by
            // mapaProjeto.
            consultaRecebiveis = FabricaServicos.CriarInstanciaObjeto<IConsultaRecebiveis>();
            IMapaConfigEmpreendimento dadosGerais = consultaRecebiveis.ConsultarDadosGerais(mapaProjeto);

            // The credentials and both URLs are written into shared fields before ObterTokenAcesso
            // is called, so that call sees this project's values; calling ValidarUsuario for
            // another project overwrites them.
            client_id = dadosGerais.Username_mce;
            client_secret = dadosGerais.Password_mce;
            // An Ambiente_mce of 1 selects the first pair of authentication and base URLs; any
            // other value, including 0 or an unknown code, selects the second pair.
            if (dadosGerais.Ambiente_mce == 1)
            {
                Url_Autenticacao = "https://cad-int.cerc.inf.br/oauth/token";
                Url = "https://imobiliario-int.cerc.inf.br/";
            }
            else
            {
                Url_Autenticacao = "https://cad-prd.cerc.inf.br/oauth/token";
                Url = "https://imobiliario-prd.cerc.inf.br/";
            }

            // Treats a failed authentication and a success without an access token alike: both
            // throw an ArgumentException with the same message, which asks the user to check the
            // username and password in the project's integration configuration.
            if (!ObterTokenAcesso())
            {
                StringBuilder sbErros = new StringBuilder().Append("Retornou os seguinte erros:\n");
                sbErros.Append("Não foi possível realizar a autenticação na cerc.\n");
                sbErros.Append("Favor validar usuário e senha na configuração de empreendimentos na visão integração, no módulo Fiscal tela Mapa de lucro imboliário -> Configurações.\n");
                throw new ArgumentException(sbErros.ToString());
            }
            // A true result from ObterTokenAcesso is not enough on its own; Auth must also hold an
            // access token before the method returns normally.
            if (Auth.access_token == null)
            {
                StringBuilder sbErros = new StringBuilder().Append("Retornou os seguinte erros:\n");
                sbErros.Append("Não foi possível realizar a autenticação na cerc.\n");
                sbErros.Append("Favor validar usuário e senha na configuração de empreendimentos na visão integração, no módulo Fiscal tela Mapa de lucro imboliário -> Configurações.\n");
                throw new ArgumentException(sbErros.ToString());
            }


        }
    }
}
