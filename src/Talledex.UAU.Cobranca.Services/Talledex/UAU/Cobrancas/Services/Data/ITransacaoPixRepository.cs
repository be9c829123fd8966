/*
 * Defines storage for Pix transactions and their installments, building on
 * IRepository<TransacaoPix> and IDisposable, so callers should dispose it after use. Transaction
 * writes return IResultado, while installment writes return nothing.
 */
using System.Collections.Generic;
using Talledex.UAU.Cobranca.Services.Interfaces;
using Talledex.UAU.Cobrancas.Services.Dominios;

namespace Talledex.UAU.Cobrancas.Services.Data
{
    public interface ITransacaoPixRepository : IRepository<TransacaoPix>, System.IDisposable
    {
        IEnumerable<TransacaoPix> ObterTodos();
        /// <summary>
        /// Transactions are looked up by a string id, while installments and installment lists use
        /// long ids.
        /// </summary>
        TransacaoPix ObterPorId(string id);
        IResultado Adicionar(TransacaoPix transacao);
        IResultado Atualizar(TransacaoPix transacao);
        /// <summary>
        /// The log type comes from Talledex.UAU.Cobranca.Services.Dominios, a namespace distinct
        /// from the imported Cobrancas one.
        /// </summary>
        void GravarLogErros(Talledex.UAU.Cobranca.Services.Dominios.LogEventos log);
        IResultado Processar(TransacaoPix transacao);
        IResultado ReceberPagamentoCobranca(TransacaoPix transacao);

        IEnumerable<ParcelaPix> ObterParcelas(long idTransacao);
        ParcelaPix ObterParcelaPorId(long idParcela);
        void AdicionarParcela(ParcelaPix parcela);
        void AtualizarParcela(ParcelaPix parcela);
    }
}
