using System;
using System.Collections.Generic;

namespace Talledex.UAU.DocumentosDigitais.Interfaces.ClickSign
{
    using Dal.Interfaces.Dto;
    using Dal.Interfaces.Entity;
    using DocumentosDigitais.ClickSign;
    using DocumentosDigitais.Helpers;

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
        /// 
        /// </summary>
        string[] GetFiltroDocumentosSuportados { get; }

        /// <summary>
        /// 
        /// </summary>
        long MaxFileSize { get; }

        /// <summary>
        /// Este método deve-se criar um novo envelope passando Documentos, Pessoas e descrição
        /// </summary>
        /// <returns></returns>
        bool CriarEnvelope(List<IEnvelopesDocsDto> documentos, List<IEnvelopesAssinaturas> pessoas, String descricao);

        /// <summary>
        /// Realiza o retorno dos sigantários
        /// </summary>
        /// <returns></returns>
        bool AtualizarEnvelopeStatus(string classeSerializavel, string evento);

        /// <summary>
        /// Valida o Hmac
        /// </summary>
        /// <param name="requestHmac"></param>
        /// <returns></returns>
        bool ValidarHMAC(string body, string requestHmac);

        /// <summary>
        /// Valida o IP
        /// </summary>
        /// <param name="requestIP"></param>
        /// <returns></returns>
        bool ValidarIP(string requestIP);

        /// <summary>
        /// Valida o evento do Webhooks.
        /// </summary>
        /// <param name="evento"></param>
        /// <returns></returns>
        bool ValidarEvento(string evento);

        /// <summary>
        /// Retorna a descricao do Envelope conforme o Status ClickSign
        /// </summary>
        /// <param name="status"></param>
        /// <returns></returns>
        String GetDescricaoStatusClickSign(DocumentosDigitais.ClickSign.Envelopes.StatusEnvelopes status);

        /// <summary>
        /// Retorna o valor do Envelope conforme o Status ClickSign 
        /// </summary>
        /// <param name="status"></param>
        /// <returns></returns>
        String GetValorStatusClickSign(DocumentosDigitais.ClickSign.Envelopes.StatusEnvelopes status);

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
        /// <param name="documentos"></param>
        /// <returns></returns>
        bool BaixandoDocumentos(List<IEnvelopesDocsDto> documentos);
      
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
