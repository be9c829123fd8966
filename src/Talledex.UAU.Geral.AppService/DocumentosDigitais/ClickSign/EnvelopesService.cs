using Talledex.UAU.AppService.Core.AppInicialize;
using Talledex.UAU.AppService.Core.Helpers;
using Talledex.UAU.DocumentosDigitais.Interfaces.ClickSign;
using Talledex.UAU.Dal.Interfaces.Dto;
using Talledex.UAU.Dal.Interfaces.Entity;
using Talledex.UAU.DocumentosDigitais.Helpers;
using Talledex.UAU.Geral.AppService.DocumentosDigitais.Interfaces;
using Talledex.UAU.Injector.Clientes;
using System;
using System.Collections.Generic;
using System.Linq;
using IEnvelopes = Talledex.UAU.DocumentosDigitais.Interfaces.ClickSign.IEnvelopes;

namespace Talledex.UAU.Geral.AppService.DocumentosDigitais.ClickSign
{
    /// <summary>
    /// Classe para enviar os envelopes pelo sistema ClckSign
    /// </summary>
    public class EnvelopesService : ServicesBase
    {
        #region Variaveis
        IEnvelopes ClickSign { get; set; }
        #endregion

        #region Eventos

        /// <summary>
        /// Evento gerado a cada retorno de status do sistema
        /// </summary>
        public event GenericoEventHandler<string> Executando;

        #endregion

        #region Construtores

        /// <summary>
        /// The event is wired once here, so every status message from the provider object reaches
        /// Executando for as long as this service lives.
        /// </summary>
        public EnvelopesService()
        {
            //Instanciando o objeto que será utilizado
            ClickSign = FabricaServicos.CriarInstanciaObjeto<IEnvelopes>();
            //Herdando o evento
            ClickSign.Executando += ClickSign_Executando;
        }

        #endregion

        #region Metodos Tratamento de Eventos
        /// <summary>
        /// Passes the provider's status messages on to this service's subscribers, with this
        /// service as the sender.
        /// </summary>
        private void ClickSign_Executando(object sender, DocumentosDigitaisEventArgs e)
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
            return ClickSign.GetFiltroDocumentosSuportados;
        }

        /// <summary>
        /// Retorna tamanho máximo do arquivo para que possa ser enviado
        /// </summary>
        /// <returns></returns>
        public long MaxFileSize()
        {
            return ClickSign.MaxFileSize;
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
            // Order numbers start at 1 and go up in list order, separately for documents and for
            // signers. A byte wraps to 0 after 255 items.
            byte pos = 1;

            //Converte a lista de documentos da AppService em uma lista de interface documentos dto para ser processado
            List<IEnvelopesDocsDto> envDocs = documentos.Select(x =>
            {
                String _extensao = String.Empty;

                // Only PDF, DOC and DOCX get a MIME subtype, compared without case. Any other
                // extension leaves it empty, giving "data:application/;base64,...".
                if(x.Extensao_envd.ToUpper() == "PDF")
                    _extensao = "pdf";
                else if(x.Extensao_envd.ToUpper() == "DOC")
                    _extensao = "msword";
                else if(x.Extensao_envd.ToUpper() == "DOCX")
                    _extensao = "vnd.openxmlformats-officedocument.wordprocessingml.document";

                // Cria um novo Objeto IEnvelopesDocsDto para converter uma List<Dto>
                IEnvelopesDocsDto doc = ClickSign.CreateNewEnvelopesDocsDto();
                // Post-increment gives the first document order 1, the second 2, and so on.
                doc.Ordem_envd = pos++;
                doc.Nome_envd = x.Nome_envd;
                doc.Extensao_envd = x.Extensao_envd;
                // Builds a data URI from the MIME subtype and the content. For example, a PDF
                // gives "data:application/pdf;base64,<data>".
                doc.DocumentoBase64_envd = "data:application/" + _extensao + ";base64," + x.DadosDocumento_envd;
                // Built from the name and extension, e.g. name "contrato" and extension "pdf" give
                // "/contrato.pdf".
                doc.DocumentoFullName_envd = "/" + x.Nome_envd + "." + x.Extensao_envd;
                return doc;
            }).ToList();

            // Resets the counter so signer order also starts at 1 and does not continue after the
            // last document.
            pos = 1;
            //Converte a lista de pessoas da AppService em uma lista de interface dos assinadores do documentos para ser processado
            List<IEnvelopesAssinaturas> envPes = pessoas.Select(x =>
            {
                // Cria um novo Objeto IEnvelopesAssinaturas para converter uma List<Entity>
                IEnvelopesAssinaturas pes = ClickSign.CreateNewEnvelopesAssinaturas();
                pes.Ordem_enva = pos++;
                pes.Nome_enva = x.Nome_pes;
                pes.Email_enva = x.Email_pes;
                return pes;
            }).ToList();

            //Instancia o metodo do dominio para mandar o envelope e retorna o resultado
            return ClickSign.CriarEnvelope(envDocs, envPes, descricao);
        }

        #endregion
    }
}
