/*
 * Exposes the envelope operations of a signature integration through a domain object that the
 * service factory creates: the supported file filters, the maximum file size, the integration
 * name, envelope creation and a text dump of a stored envelope. CriarEnvelope maps the caller's
 * document and signer models into objects made by the domain. It numbers both lists by position
 * before handing them over. RetornaEstruturaEnvelopePorCodigo reads one envelope and formats its
 * fields as labelled lines. Progress messages raised by the domain are re-raised through
 * Executando.
 */
using System.Collections.Generic;
using System.Linq;
using Talledex.UAU.AppService.Core.AppInicialize;
using Talledex.UAU.AppService.Core.Helpers;
using Talledex.UAU.Dal.Interfaces.Dto;
using Talledex.UAU.DocumentosDigitais.Helpers;
using Talledex.UAU.DocumentosDigitais.Interfaces.DocuSign;
using Talledex.UAU.Geral.AppService.DocumentosDigitais.Interfaces;
using Talledex.UAU.Injector.Clientes;

namespace Talledex.UAU.Geral.AppService.DocumentosDigitais.DocuSign
{
    public class EnvelopesService : ServicesBase
    {
        private IEnvelopes docuSign { get; set; }
        public event GenericoEventHandler<string> Executando;

        public EnvelopesService()
        {
            docuSign = FabricaServicos.CriarInstanciaObjeto<IEnvelopes>();
            docuSign.Executando += DocuSign_Executando;
        }

        private void DocuSign_Executando(object sender, DocumentosDigitaisEventArgs e)
        {
            // Forwards the domain's messages and success flag with this service as sender.
            Executando?.Invoke(this, new GenericoEventArgs<string>(e.Mensagens, e.Sucesso));
        }

        public string[] ConsultarTiposDocumentosSuportados()
        {
            return docuSign.GetFiltroDocumentosSuportados;
        }

        public long MaxFileSize()
        {
            return docuSign.MaxFileSize;
        }

        public bool CriarEnvelope<TPes, TDoc>(List<TPes> pessoas, List<TDoc> documentos)
            where TPes : class, IEnvelopesPessoaModel
            where TDoc : class, IEnvelopesDocumentoModel
        {
            // A shared counter is changed inside the lambda, and ToList runs the projection in
            // list order, so three documents get Ordem_envd 1, 2 and 3.
            byte pos = 1;
            List<IEnvelopesDocsDto> docs = documentos.Select(x => {
                IEnvelopesDocsDto doc = docuSign.CreateNewEnvelopesDocsDto();
                doc.Ordem_envd = pos;
                doc.Nome_envd = x.Nome_envd;
                doc.Extensao_envd = x.Extensao_envd;
                doc.DocumentoBase64_envd = x.DadosDocumento_envd;
                // No file path is set here; the document is given by its Base64 data.
                doc.DocumentoFullName_envd = string.Empty;
                pos += 1;
                return doc;
            }).ToList();

            // The counter is reset so signers are numbered from 1, whatever the number of
            // documents.
            pos = 1;
            List<Dal.Interfaces.Entity.IEnvelopesAssinaturas> assinaturas = pessoas.Select(x => {
                Dal.Interfaces.Entity.IEnvelopesAssinaturas assinatura = docuSign.CreateNewEnvelopesAssinaturas();
                assinatura.Ordem_enva = pos;
                assinatura.Nome_enva = x.Nome_pes;
                assinatura.Email_enva = x.Email_pes;
                pos += 1;
                return assinatura;
            }).ToList();

            return docuSign.CriarEnvelope(docs, assinaturas);
        }

        public string NomeIntegracao()
        {
            return docuSign.NomeIntegracao;
        }

        public string[] RetornaEstruturaEnvelopePorCodigo(int integracaoID, string envelopeId)
        {
            List<string> resultado = new List<string>();
            Dal.Interfaces.Entity.IEnvelopes envelope = docuSign.ConsultarEnvelopesPorCodigo(integracaoID, envelopeId);

            // A missing envelope, or one whose Num_env is 0, yields null rather than an empty
            // array.
            if (envelope == null || envelope.Num_env == 0)
            {
                return null;
            }

            string statusDescricao = string.Empty;
            // Codes outside 0 to 4 leave the description empty, giving a line such as "Status_env
            // : 7 / ".
            switch (envelope.Status_env)
            {
                case 0:
                    statusDescricao = "Enviado";
                    break;
                case 1:
                    statusDescricao = "Entregue";
                    break;
                case 2:
                    statusDescricao = "Concluído";
                    break;
                case 3:
                    statusDescricao = "Recusado";
                    break;
                case 4:
                    statusDescricao = "Anulado";
                    break;
            }

            // Seven lines are produced in a fixed order, and string.Format renders DataCad_env
            // with the current culture.
            resultado.Add(string.Format("Num_env: {0}", envelope.Num_env));
            resultado.Add(string.Format("NumInt_env : {0}", envelope.NumInt_env));
            resultado.Add("NumExterno_env : " + envelope.NumExterno_env);
            resultado.Add("ParametrosExterno_env : " + envelope.ParametrosExterno_env);
            resultado.Add("Descricao_env : " + envelope.Descricao_env);
            resultado.Add(string.Format("DataCad_env : {0}", envelope.DataCad_env));
            resultado.Add(string.Format("Status_env : {0} / {1}", envelope.Status_env, statusDescricao));

            return resultado.ToArray();
        }
    }
}
