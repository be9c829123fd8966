/*
 * Processes a Pix receipt webhook notification. It loads the stored transaction by the
 * notification's txtId, maps the notification's fields onto it, and saves it, returning the save
 * result if that fails. On success it reloads the transaction by the same txtId and returns the
 * result of the payment-confirmation call. The repository and the transaction object are created
 * in the constructor, and Dispose only suppresses finalization.
 */
using System;
using Talledex.UAU.Cobranca.Services.Configuracoes.Itau;
using Talledex.UAU.Cobranca.Services.Interfaces;
using Talledex.UAU.Cobranca.Services.Interfaces.Itau;
using Talledex.UAU.Cobrancas.Services.Data;

namespace Talledex.UAU.Cobranca.Services.Dominios.ReceberCobranca
{
    public class ReceberCobrancaNotificada : IReceberCobrancaNotificada, IDisposable
    {
        private readonly ITransacaoPixRepository _repository;
        private readonly Cobrancas.Services.Dominios.TransacaoPix _transacao;

        public ReceberCobrancaNotificada()
        {
            _repository = new TransacaoPixRepository();
            _transacao = new Cobrancas.Services.Dominios.TransacaoPix();
        }
        public IResultado RealizarRecebimentoCobrancaNotificadaWebHook(IPixNotificacaoRecebimentoItau pixNotificacao)
        {
            //Busca é feita com base do txtId
            var transacao = _repository.ObterPorId(pixNotificacao.txtId);

            //Realiza cargas para conversão
            TransacaoPixItauConfiguration.MapPixNotificaoRecebimentoItauParaTransacaoPix(transacao, pixNotificacao);

            //Realiza alteração no registro
            var resultadoAlterar = _repository.Atualizar(transacao);
            // A failed update stops processing, so payment confirmation is never requested for a
            // record that was not updated.
            if (!resultadoAlterar.Sucesso)
                return resultadoAlterar;


            //Busca novamente o registro
            transacao = _repository.ObterPorId(pixNotificacao.txtId);

            //solicita confirmação de pagamento da cobrança
            return _repository.ReceberPagamentoCobranca(transacao);
        }

        public void Dispose()
        {
            GC.SuppressFinalize(this);
        }
    }
}
