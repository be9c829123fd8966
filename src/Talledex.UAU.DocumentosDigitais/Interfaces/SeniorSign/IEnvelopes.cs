using System;
using System.Collections.Generic;

namespace Talledex.UAU.DocumentosDigitais.Interfaces.SeniorSign
{   
    using Dal.Interfaces.Dto;
    using Dal.Interfaces.Entity;
    using DocumentosDigitais.Helpers;
    using DocumentosDigitais.SeniorSign;
    using DocumentosDigitais.SeniorSign.Modelos;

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
        /// Criar Envelope
        /// </summary>
        /// <param name="documentos"></param>
        /// <param name="pessoas"></param>
        /// <param name="descricao"></param>
        /// <param name="permissoes"></param>
        /// <param name="ConfigsProcesso"></param>
        /// <param name="ProcessoIntegradoSelecionado"></param>
        /// <param name="ProcessoVinculado"></param>
        /// <returns></returns>
        bool CriarEnvelope(List<IEnvelopesDocsDto> documentos, List<IEnvelopesAssinaturas> pessoas, String descricao, List<EnvelopePermission> permissoes = null, object ProcessoIntegradoSelecionado = null, object ProcessoVinculado = null, int? TipoCertificadoDigital = null, object ConfigsProcesso = null, object VinculoProcessoLegado = null);

        /// <summary>
        /// Enviar Envelope
        /// </summary>
        /// <param name="numExternoRascunho"></param>
        /// <param name="notificarUsuario"></param>
        /// <param name="enviarEmail"></param>
        /// <returns></returns>
        String ConcluirEnvioEnvelope(string numExternoRascunho, bool notificarUsuario = true, bool enviarEmail = true);

        /// <summary>
        /// Realiza a consulta dos status do envelope
        /// </summary>
        /// <param name="envelopeId"></param>
        /// <returns></returns>
        EnvelopeSignatureInfo ConsultarStatusEnvelope(string envelopeId);

        /// <summary>
        /// Consultar Url de assinatura sendo email obrigatório
        /// </summary>
        /// <param name="envelopeId"></param>
        /// <param name="email"></param>
        /// <param name="mensagemRetorno"></param>
        /// <returns></returns>
        String ConsultarUrlAssinaturaEnvelope(string envelopeId, string email, out string mensagemRetorno);

        /// <summary>
        /// Retorna o evento da plataforma convertido em integer de aprentação
        /// </summary>
        /// <param name="status"></param>
        /// <returns></returns>
        String GetValorStatus(DocumentosDigitais.SeniorSign.Modelos.Enums.EnvelopeStatus status);

        /// <summary>
        /// Cancelar Documentos do envelope
        /// </summary>
        /// <param name="numeroExterno"></param>
        /// <param name="motivo"></param>
        /// <returns></returns>
        Boolean CancelandoEnvelope(String numeroExterno, String motivo);

        /// <summary>
        /// Realiza o download da documento final
        /// </summary>
        /// <param name="numeroExterno"></param>
        /// <param name="caminhoArquivo"></param>
        /// <returns></returns>
        Boolean BaixandoDocumento(String numeroExterno, String caminhoArquivo);

        /// <summary>
        /// Método feito para durante a importação, realizar a consulta do documento para atualizar o status do envelope.
        /// </summary>
        /// <param name="status"></param>
        /// <returns></returns>
        String GetDescricaoStatus(DocumentosDigitais.SeniorSign.Modelos.Enums.EnvelopeStatus status);

        /// <summary>
        /// Método utilizado para sincronização manual de envelopes através de botão
        /// </summary>
        /// <param name="numeroExterno"></param>
        /// <param name="mensagemRetorno"></param>
        /// <returns></returns>
        Boolean SincronizarStatusEnvelope(String numeroExterno, out string mensagemRetorno);

        /// <summary>
        /// Método utilizado para alterar status do envelope para cancelado na uau.
        /// </summary>
        /// <param name="numeroExterno"></param>
        /// <returns></returns>
        Boolean AlterarStautsCanceladoEnvelopeUAU(string numeroExterno);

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
        Dal.Interfaces.Entity.IEnvelopes ConsultarEnvelopesPorNumExterno(int Num_int, string EnvelopeId);

        /// <summary>
        /// 
        /// </summary>
        /// <returns></returns>
        IEnvelopesDocsDto CreateNewEnvelopesDocsDto();

        /// <summary>
        /// 
        /// </summary>
        /// <returns></returns>
        IEnvelopesAssinaturas CreateNewEnvelopesAssinaturas();

        /// <summary>
        /// Pega o nome da Integração
        /// </summary>
        /// <returns></returns>
        string NomeIntegracao { get; }

        /// <summary>
        /// Verificar se o login foi realizado.
        /// </summary>
        /// <returns></returns>
        Boolean LoginRealizado();
    }
}
