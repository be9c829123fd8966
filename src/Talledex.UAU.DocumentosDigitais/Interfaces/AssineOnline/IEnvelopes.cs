using System;
using System.Collections.Generic;

namespace Talledex.UAU.DocumentosDigitais.Interfaces.AssineOnline
{
    using Dal.Interfaces.Dto;
    using Dal.Interfaces.Entity;
    using DocumentosDigitais.AssineOnline;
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
        /// Para criar um envelope com o Assine.Online é necessario autenticar com o usuário em Banco o username and password
        /// e retornar o WorkflowID.
        /// Com o ID conseguimos criar uma URL de redirecionamento
        /// </summary>
        /// <returns>URL de redirecionamento</returns>
        TemplateRetorno CriarEnvelopeUrlRedirecionamento();

        /// <summary>
        /// Este método deverá ser chamado durante a criação do envelope para atualizar as informações e status do envelope
        /// </summary>
        /// <param name="idWorkFlow">ID de Redirecionamento retornado durante a url de redirecionamento</param>
        /// <returns></returns>
        bool CriarEnvelopeAtualizar(String idWorkFlow);

        /// <summary>
        /// Este método finalizar o envelopamento para enviar as pessoas assinaturas
        /// </summary>
        /// <param name="idWorkFlow"></param>
        /// <returns></returns>
        bool ConcluirEvenlopeEnvio(String idWorkFlow);

        /// <summary>
        /// Retorna a descricao do Envelope conforme o Status AssineOnline
        /// </summary>
        /// <param name="status"></param>
        /// <returns></returns>
        String GetDescricaoStatusAssineOnline(DocumentosDigitais.AssineOnline.Envelopes.StatusEnvelopes status);

        /// <summary>
        /// Retorna o valor do Envelope conforme o Status AssineOnline 
        /// </summary>
        /// <param name="status"></param>
        /// <returns></returns>
        String GetValorStatusAssineOnline(DocumentosDigitais.AssineOnline.Envelopes.StatusEnvelopes status);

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
        bool CancelandoDocumentos(List<IEnvelopesDocsDto> documentos, String numeroExterno);

        /// <summary>
        /// Este método deverá ser chamado para baixer o documento final
        /// </summary>
        /// <param name="numeroExterno"></param>
        /// <returns></returns>
        bool BaixandoDocumentos(String numeroExterno);
      
        /// <summary>
        /// Consultar os dados do Envelope
        /// </summary>
        /// <param name="numExterno"></param>
        /// <returns></returns>
        Dal.Interfaces.Entity.IEnvelopes ConsultarEnvelopesPorNumExterno(String numExterno);

        /// <summary>
        /// Método utilizado para atualizar o status do envelope
        /// </summary>
        /// <param name="envelope"></param>
        /// <returns></returns>
        void AtualizarStatusEnvelope(Dal.Interfaces.Entity.IEnvelopes envelope);
        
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
