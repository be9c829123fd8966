/*
 * Entry point for registering a boleto. It chooses the bank service through FabricaServicoBoleto,
 * delegates the send, and turns any exception into a Retorno carrying the message instead of
 * throwing. The AddInfoAutenticacao methods write credentials into the static InfoAutenticacao,
 * which is shared across the whole process.
 */
using Talledex.UAU.BoletoRegistroOnLine.Bancos;
using Talledex.UAU.BoletoRegistroOnLine.Registros.Interface;
using Talledex.UAU.BoletoRegistroOnLine.Bancos.Servicos;
using Talledex.UAU.BoletoRegistroOnLine.Retornos;
using Talledex.UAU.BoletoRegistroOnLine.Retornos.Interface;
using Newtonsoft.Json;
using System;

namespace Talledex.UAU.BoletoRegistroOnLine.Registros
{
    public class RegistroBoletoOnLineService : IRegistroBoletoService
    {
        public IRetorno RegistrarBoletoOnLine(IBoletoGenerico boletoGenerico)
        {
            try
            {
                ServicoBoleto servicosBoleto = FabricaServicoBoleto.Fabricar(boletoGenerico);

                var _jsonBoleto = JsonConvert.SerializeObject(boletoGenerico);

                return servicosBoleto.EnviarBoleto();
            }
            catch (Exception ex)
            {
                // Exceptions from the factory (unknown bank code) or from the send end here, so
                // callers always receive an IRetorno.
                return TratamentoExcessao(ex);
            }
        }

        private static IRetorno TratamentoExcessao(Exception ex)
        {
            var retorno = new Retorno();

            // Keeps only the message: StatusRegistro stays 0 and the stack trace is dropped.
            retorno.Mensagens.AppendLine("Erro ao registrar o boleto. A mensagem retornada foi: " + ex.Message);

            return retorno;
        }

        public void AddInfoAutenticacao(string clientId, string clientSecret, string urlAutenticacao, string chaveBanco)
        {
            InfoAutenticacao.ClientId = clientId;
            InfoAutenticacao.ClientSecret = clientSecret;
            InfoAutenticacao.UrlAutenticacao = urlAutenticacao;
            InfoAutenticacao.ChaveBanco = chaveBanco;

            // Clears certificate use so settings from an earlier AddInfoAutenticacaoV2 call do not
            // carry over.
            InfoAutenticacao.UtilizaCertificado = false;
            InfoAutenticacao.CertificadoAutenticacaoBase64 = string.Empty;
        }

        /// <summary>
        /// Unlike the first variant, this leaves ChaveBanco unchanged, so a value set earlier
        /// remains.
        /// </summary>
        public void AddInfoAutenticacaoV2(string clientId, string clientSecret, string certificadoBase64, string urlAutenticacao)
        {
            InfoAutenticacao.ClientId = clientId;
            InfoAutenticacao.ClientSecret = clientSecret;
            InfoAutenticacao.UrlAutenticacao = urlAutenticacao;
            InfoAutenticacao.CertificadoAutenticacaoBase64 = certificadoBase64;

            InfoAutenticacao.UtilizaCertificado = true;
        }
    }
}
