/*
 * Renegotiation proxy: validations that return strings, several string-returning members including
 * the SQL-named ones, a status webhook, and comment, attachment, link and occurrence maintenance.
 * ExecuteSQL takes an sql string.
 */
namespace Talledex.UAU.ContratosVendas.Proxy
{
    public interface IRenegociacaoProxy
    {
        string ValidaExistenciaBoletoRenegociacaoParcela(short empresa, string obra, int numVenda, int numHistorico);
        string ValidaAlcadaUsuario(short empresa, string obra, string usuario, byte tipo, decimal valorPrincipal);
        string ExcluirTodosHistoricosDeUmaVendaSQL(short empresa, string obra, int venda);
        string ExcluirHistoricoDaVendaSQL(short empresa, string obra, int venda, int numHistorico);
        void DispararWebhookStatusVenda(short empresa, string obra, int venda);
        bool EraUnidadeDacao(short empresa, int codProduto, int numPersonalizacao);
        /// <summary>
        /// Same signature as IContratosVendaCompProxy.InserirComentario; DateTime is fully
        /// qualified because this file imports no namespaces.
        /// </summary>
        void InserirComentario(string chave, string mensagem, System.DateTime data, string usuario, short empresa);
        /// <summary>
        /// empresa defaults to 0 here and in AtualizarVinculos, so callers can omit it.
        /// </summary>
        void ExcluirAnexos(string chave, short empresa = 0);
        void AtualizarVinculos(bool tipoOcorrenciaOuArquivos, string chave, short empresa = 0);
        void ExcluirOcorrenciaVinculada(string chave, string usuario, short empresa);
        string RetornaSQLDeletaClienteCobranca(short empresa, string obra, int numeroVenda);
        void ExecuteSQL(string sql);
        void InserirVinculoParcelasSemClienteCobranca(short empresa, string obra, int numeroVenda);
    }
}
