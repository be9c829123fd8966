using Talledex.UAU.DocumentosDigitais.Helpers;
using System;
using System.Collections.Generic;
using System.Data;

namespace Talledex.UAU.DocumentosDigitais.Interfaces.DocuSign
{
    using Dal.Interfaces.Dto;
    using Dal.Interfaces.Entity;
    using DocumentosDigitais.DocuSign;

    /// <summary>
    /// 
    /// </summary>
    public interface IEnvelopes
    {
        /// <summary>
        /// 
        /// </summary>
        event DocumentosDigitaisEventHandler Executando;

        /// <summary>
        /// Este método deve-se criar um novo envelope passando Documentos, Pessoas 
        /// </summary>
        /// <returns></returns>
        bool CriarEnvelope(List<IEnvelopesDocsDto> documentos, List<IEnvelopesAssinaturas> pessoas);

        /// <summary>
        /// 
        /// </summary>
        /// <param name="classeSerializavel"></param>
        /// <returns></returns>
        bool AtualizarEnvelopeStatus(string classeSerializavel);

        /// <summary>
        /// 
        /// </summary>
        string[] GetFiltroDocumentosSuportados { get; }

        /// <summary>
        /// 
        /// </summary>
        long MaxFileSize { get; }

        /// <summary>
        /// Consultar os dados do Envelope
        /// </summary>
        /// <param name="Num_int"></param>
        /// <param name="EnvelopeId"></param>
        /// <returns></returns>
        Dal.Interfaces.Entity.IEnvelopes ConsultarEnvelopesPorCodigo(int Num_int, String EnvelopeId);

        /// <summary>
        /// 
        /// </summary>
        /// <param name="NumEnvd_enva"></param>
        /// <returns></returns>
        DataTable ConsultaDeDocumentosDocusign(int? NumEnvd_enva);

        /// <summary>
        /// 
        /// </summary>
        /// <param name="NumEnvd_enva"></param>
        /// <returns></returns>
        DataTable ConsultaDeAssinaturasDocusign(int? NumEnvd_enva);

        /// <summary>
        /// Retorna a descricao do Envelope conforme o Status DocuSign
        /// </summary>
        /// <param name="status"></param>
        /// <returns></returns>
        String GetDescricaoStatusDocuSign(DocumentosDigitais.DocuSign.Envelopes.StatusEnvelopes status);

        /// <summary>
        /// Retorna o valor do Envelope conforme o Status DocuSign 
        /// </summary>
        /// <param name="status"></param>
        /// <returns></returns>
        String GetValorStatusDocuSign(DocumentosDigitais.DocuSign.Envelopes.StatusEnvelopes status);

        /// <summary>
        /// Retorna o evento da plataforma convertido em integer de aprentação
        /// </summary>
        /// <param name="status"></param>
        /// <returns></returns>
        int GetValorStatus(string status);

        /// <summary>
        /// Retorna o Descrição do Envelope.
        /// </summary>
        /// <param name="status"></param>
        /// <returns></returns>
        String GetDescricaoStatus(string status);

        /// <summary>
        /// Este método deverá ser chamado para cancelar o envelope
        /// </summary>
        /// <param name="documentos"></param>
        /// <returns></returns>
        bool CancelandoDocumentos(List<IEnvelopesDocsDto> documentos);

        /// <summary>
        /// Este método deverá ser chamado para baixer o documento final
        /// </summary>
        /// <param name="numExterno"></param>
        /// <returns></returns>
        bool BaixandoDocumentos(String numExterno);

        /// <summary>
        /// Cria um novo DTO para enviar os pdf ao docsend
        /// </summary>
        /// <returns></returns>
        IEnvelopesDocsDto CreateNewEnvelopesDocsDto();

        /// <summary>
        /// Cria um novo signatarios para enviar ao docsend
        /// </summary>
        /// <returns></returns>
        IEnvelopesAssinaturas CreateNewEnvelopesAssinaturas();

        /// <summary>
        /// Pega o nome da Integração
        /// </summary>
        /// <returns></returns>
        string NomeIntegracao { get; }
    }        
}
