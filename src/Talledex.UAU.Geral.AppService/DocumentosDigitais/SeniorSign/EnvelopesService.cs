/*
 * Exposes the envelope operations of a signature integration through a domain object that the
 * service factory creates: file filters, the size limit, the integration name, the login state,
 * envelope creation, completing a draft envelope and a text dump of a stored envelope.
 * CriarEnvelope converts the caller's models into objects made by the domain and keeps the
 * caller's own ordering. It forwards the optional process-linking arguments unchanged. Progress
 * messages from the domain are re-raised through Executando.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using Talledex.UAU.AppService.Core.AppInicialize;
using Talledex.UAU.AppService.Core.Helpers;
using Talledex.UAU.Dal.Interfaces.Dto;
using Talledex.UAU.DocumentosDigitais.Helpers;
using Talledex.UAU.DocumentosDigitais.Interfaces.SeniorSign;
using Talledex.UAU.DocumentosDigitais.SeniorSign.Modelos;
using Talledex.UAU.Geral.AppService.DocumentosDigitais.Interfaces;
using Talledex.UAU.Injector.Clientes;


namespace Talledex.UAU.Geral.AppService.DocumentosDigitais.SeniorSign
{
    public class EnvelopesService
    {
        private IEnvelopes Dominio { get; set; }
        public event GenericoEventHandler<string> Executando;

        public EnvelopesService()
        {
            Dominio = FabricaServicos.CriarInstanciaObjeto<IEnvelopes>();
            Dominio.Executando += SeniorXSign_Executando;
        }

        private void SeniorXSign_Executando(object sender, DocumentosDigitaisEventArgs e)
        {
            // Forwards the domain's messages and success flag with this service as sender.
            Executando?.Invoke(this, new GenericoEventArgs<string>(e.Mensagens, e.Sucesso));
        }

        public string[] ConsultarTiposDocumentosSuportados()
        {
            return Dominio.GetFiltroDocumentosSuportados;
        }

        public long MaxFileSize()
        {
            return Dominio.MaxFileSize;
        }

        public bool CriarEnvelope<TPes, TDoc>(List<TPes> pessoas, List<TDoc> documentos, string descricao, object ProcessoIntegradoSelecionado = null, object ProcessoVinculado = null, int? TipoCertificadoDigital = null, object OpcoesProcessoVinc = null,  object VinculoProcessoLegado = null)
        where TPes : class, IEnvelopesPessoaModel
        where TDoc : class, IEnvelopesDocumentoModel
        {

            List<IEnvelopesDocsDto> docs = documentos.Select(x =>
            {
                IEnvelopesDocsDto doc = Dominio.CreateNewEnvelopesDocsDto();
                // The order comes from the caller's model, not from the list position, and the
                // value is cast to byte.
                doc.Ordem_envd = (byte)x.Ordem_envd;
                // A dot is added here, so the model's extension is expected without one: name
                // "contrato" with extension "pdf" becomes "contrato.pdf", with extension ".pdf".
                doc.Nome_envd = x.Nome_envd + "." + x.Extensao_envd;
                doc.Extensao_envd = "." + x.Extensao_envd;
                doc.DocumentoBase64_envd = x.DadosDocumento_envd;
                doc.DocumentoFullName_envd = x.DocumentoFullName_envd;
                return doc;
            }).ToList();

            List<Dal.Interfaces.Entity.IEnvelopesAssinaturas> assinaturas = pessoas.Select(x =>
            {
                Dal.Interfaces.Entity.IEnvelopesAssinaturas assinatura = Dominio.CreateNewEnvelopesAssinaturas();
                assinatura.Ordem_enva = (byte)x.Ordem_env;
                assinatura.Nome_enva = x.Nome_pes;
                assinatura.Email_enva = x.Email_pes;
                // Only the first space-separated token is used, so "2 - Aprovar" gives "2". Null,
                // an empty string or a leading space gives an empty token, and the default action
                // 1 is used.
                string acaoSignatario = x.Acao_Signatario?.Split(' ').First().ToString();
                // If the first token is not a whole number from 0 to 255, byte.Parse throws.
                assinatura.AcaoSignatario_enva = byte.Parse(!string.IsNullOrEmpty(acaoSignatario) ? acaoSignatario : "1");
                return assinatura;
            }).ToList();

            // The fourth argument is always null; the optional arguments are passed on unchanged.
            return Dominio.CriarEnvelope(docs, assinaturas, descricao, null, ProcessoIntegradoSelecionado, ProcessoVinculado, TipoCertificadoDigital, OpcoesProcessoVinc, VinculoProcessoLegado);
        }

        /// <summary>
        /// Realizar a concluisão do envio de um envelope que estava rascunho
        /// </summary>
        /// <param name="numExternoRascunho">Num Externo do Envelope</param>
        public bool ConcluirEnvioEnvelope(string numExternoRascunho)
        {
            // The result is true only when the domain returns a non-empty string; null or empty
            // gives false.
            if(!string.IsNullOrEmpty(Dominio.ConcluirEnvioEnvelope(numExternoRascunho, true, true)))
                return true;

            return false;
        }

        public string NomeIntegracao()
        {
            return Dominio.NomeIntegracao;
        }

        public string[] RetornaEstruturaEnvelopePorCodigo(int integracaoID, string envelopeId)
        {
            List<string> resultado = new List<string>();
            // The envelopeId is used as the envelope's external number in the lookup.
            Dal.Interfaces.Entity.IEnvelopes envelope = Dominio.ConsultarEnvelopesPorNumExterno(integracaoID, envelopeId);

            // A missing envelope, or one whose Num_env is 0, returns null instead of an empty
            // array.
            if (envelope == null || envelope.Num_env == 0)
            {
                return null;
            }

            string statusDescricao = string.Empty;
            // Codes 0 to 7 are named; any other code leaves the text after the slash empty.
            switch (envelope.Status_env)
            {
                case 0:
                    statusDescricao = "Pendente";
                    break;
                case 1:
                    statusDescricao = "Assinado";
                    break;
                case 2:
                    statusDescricao = "Vazio";
                    break;
                case 3:
                    statusDescricao = "Falha ao Carregar";
                    break;
                case 4:
                    statusDescricao = "Expirado";
                    break;
                case 5:
                    statusDescricao = "Recusado";
                    break;
                case 6:
                    statusDescricao = "Assinatura Digital";
                    break;
                case 7:
                    statusDescricao = "Assinatura Digital Recusada";
                    break;
            }

            resultado.Add(string.Format("Num_env: {0}", envelope.Num_env));
            resultado.Add(string.Format("NumInt_env : {0}", envelope.NumInt_env));
            resultado.Add("NumExterno_env : " + envelope.NumExterno_env);
            resultado.Add("ParametrosExterno_env : " + envelope.ParametrosExterno_env);
            resultado.Add("Descricao_env : " + envelope.Descricao_env);
            resultado.Add(string.Format("DataCad_env : {0}", envelope.DataCad_env));
            resultado.Add(string.Format("Status_env : {0} / {1}", envelope.Status_env, statusDescricao));

            return resultado.ToArray();
        }

        public bool LoginRealizado()
        {
            // Returns the domain's login state directly.
            return Dominio.LoginRealizado();
        }
    }
}
