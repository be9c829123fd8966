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
using System.Linq;
using IEnvelopes = Talledex.UAU.DocumentosDigitais.Interfaces.AssineOnline.IEnvelopes;

namespace Talledex.UAU.Geral.AppService.DocumentosDigitais.AssineOnline
{
    /// <summary>
    /// Classe para enviar os envelopes pelo sistema AssineOnline
    /// </summary>
    public class EnvelopesService : ServicesBase
    {
        #region Variaveis

        IEnvelopes AssineOnLine { get; set; }

        #endregion

        #region Eventos

        /// <summary>
        /// Evento gerado a cada retorno de status do sistema
        /// </summary>
        public event GenericoEventHandler<string> Executando;

        #endregion

        #region Construtores

        public EnvelopesService()
        {
            //Instanciando o objeto que será utilizado
            AssineOnLine = FabricaServicos.CriarInstanciaObjeto<IEnvelopes>();
            //Herdando o evento
            AssineOnLine.Executando += AssineOnLine_Executando;
        }
        #endregion

        #region Metodos Tratamento de Eventos
        private void AssineOnLine_Executando(object sender, DocumentosDigitaisEventArgs e)
        {
            // Chama o evento do objeto solicitado
            Executando?.Invoke(this, new GenericoEventArgs<String>(e.Mensagens, e.Sucesso));
        }
        #endregion

        #region Configurações do Serviço

        /// <summary>
        /// Consulta alguns tipos de Documentos Suportados
        /// </summary>
        public string[] ConsultarTiposDocumentosSuportados()
        {
            return AssineOnLine.GetFiltroDocumentosSuportados;
        }
        /// <summary>
        /// Retorna tamanho máximo do arquivo para que possa ser enviado
        /// </summary>
        /// <returns></returns>
        public long MaxFileSize()
        {
            return AssineOnLine.MaxFileSize;
        }
        #endregion

        #region Envelopes

        /// <summary>
        /// Cria o envelope passando as informações das pessoas, documentos e descrição.
        /// </summary>
        /// <typeparam name="TPes">Pessoa</typeparam>
        /// <typeparam name="TDoc">Documentos</typeparam>
        /// <param name="pessoas">List</param>
        /// <param name="documentos">List</param>
        /// <param name="descricao">String</param>
        /// <returns></returns>
        public bool CriarEnvelope<TPes, TDoc>(List<TPes> pessoas, List<TDoc> documentos, String descricao) where TPes : class, IEnvelopesPessoaModel where TDoc : class, IEnvelopesDocumentoModel
        {
            // Same 1-based numbering as in the other provider. A byte wraps after 255 items.
            byte pos = 1;

            //Converte a lista de documentos da AppService em uma lista de interface documentos dto para ser processado
            List<IEnvelopesDocsDto> envDocs = documentos.Select(x =>
            {
                // Cria um novo Objeto IEnvelopesDocsDto para converter uma List<Dto>
                IEnvelopesDocsDto doc = AssineOnLine.CreateNewEnvelopesDocsDto();
                doc.Ordem_envd = pos++;
                doc.Nome_envd = x.Nome_envd;
                doc.Extensao_envd = x.Extensao_envd;
                // Unlike the other provider, the content and full name are passed on unchanged,
                // with no data URI or path built here.
                doc.DocumentoBase64_envd = x.DadosDocumento_envd;
                doc.DocumentoFullName_envd = x.DocumentoFullName_envd;
                return doc;
            }).ToList();

            // Resets the counter so signer order starts at 1 again.
            pos = 1;
            //Converte a lista de pessoas da AppService em uma lista de interface dos assinadores do documentos para ser processado
            List<IEnvelopesAssinaturas> envPes = pessoas.Select(x =>
            {
                // Cria um novo Objeto IEnvelopesAssinaturas para converter uma List<Entity>
                IEnvelopesAssinaturas pes = AssineOnLine.CreateNewEnvelopesAssinaturas();
                pes.Ordem_enva = pos++;
                pes.Nome_enva = x.Nome_pes;
                pes.Email_enva = x.Email_pes;
                return pes;
            }).ToList();

            //Instancia o metodo do dominio para mandar o envelope e retorna o resultado
            return AssineOnLine.CriarEnvelope(envDocs, envPes, descricao);
        }

        /// <summary>
        /// Cria o TemplateUrl para redirecionamento para o site do AssineOnline e retorna o TemplateId e Url
        /// </summary>
        /// <returns>T com IDTemplate, UrlRedirecionamento e Sucesso</returns>
        public T CriarEnvelopeBuscarRedirecionamento<T>() where T : class, IEnvelopeTemplate
        {
            //Chama o Dominio para solicitar a criação da pasta WorkFlow e do arquivo TemplateUrl
            TemplateRetorno retornoDominio = AssineOnLine.CriarEnvelopeUrlRedirecionamento();

            //Instancia a classe da AppService
            T retorno = Activator.CreateInstance<T>();
            // The domain result is copied field by field into the caller's model type, so the
            // domain type does not reach the caller.
            retorno.IDTemplate = retornoDominio.IDTemplate;
            retorno.UrlRedirecionamento = retornoDominio.UrlRedirecionamento;
            retorno.Sucesso = retornoDominio.Sucesso;

            return retorno;
        }

        /// <summary>
        /// Executa uma requisição para o AssineOnline e informa que o Envelope está concluido para envio
        /// </summary>
        /// <param name="idWorkFlow">String > idWorkFlow do Envelope</param>
        /// <returns></returns>
        public bool CriarEnvelopeConcluir(string idWorkFlow)
        {
            return AssineOnLine.ConcluirEvenlopeEnvio(idWorkFlow);
        }

        /// <summary>
        /// Executa uma requisição no banco de dados para atualizar o status do envelope
        /// </summary>
        /// <param name="numExterno">String > número externo do Envelope</param>
        /// <param name="status">Status do Envelope na AssineOnline</param>
        /// <returns></returns>
        public bool AtualizarStatusEnvelopePorNumExterno(string numExterno, byte status)
        {
            // Looks up the locally stored envelope by the provider's external number.
            Talledex.UAU.Dal.Interfaces.Entity.IEnvelopes env = AssineOnLine.ConsultarEnvelopesPorNumExterno(numExterno);

            // Num_env 0 is treated as not found, the same as null, and nothing is updated.
            if (env == null || env.Num_env == 0)
            {
                return false;
            }

            // The status comes in the service's own code, which StatusEnvelopes turns into the
            // envelope's ("6" Concluido, "5" Recusado, "2" Cancelado); a code it does not list
            // changes nothing, as in the other providers' status updates.
            int valor = AssineOnLine.GetValorStatus(status.ToString());
            if (valor < 0)
            {
                return true;
            }

            // Only the status is changed. The other fields are saved back as they were read.
            env.Status_env = (byte)valor;

            AssineOnLine.AtualizarStatusEnvelope(env);

            // Returns true once the update is requested. This method does not check the update's
            // own result.
            return true;
        }

        #endregion
    }
}
