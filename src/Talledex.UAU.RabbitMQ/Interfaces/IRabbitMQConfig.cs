/*
 * Declares listing, fetching by number, saving and deleting of RabbitMQ connection settings, plus
 * a connection test that reports its outcome as a string result value.
 */
using Talledex.UAU.Dal.Interfaces.Entity;
using Talledex.UAU.Helpers.Execucao;
using System.Collections.Generic;

namespace Talledex.UAU.RabbitMQ.Interfaces
{
    public interface IRabbitMQConfig
    {
        #region Consulta
        IEnumerable<IRabbitMQUAU> ConsultarTodos();

        IRabbitMQUAU ConsultarConfiguracao(int value);
        #endregion

        #region Gravar
        void GravarConfiguracao(IRabbitMQUAU value);
        #endregion

        #region Excluir
        void ExcluirConfiguracao(IRabbitMQUAU value);

        IResultValue<string> ExecutarTesteConexao(IRabbitMQUAU value);
        #endregion
    }
}
