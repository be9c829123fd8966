/*
 * Passes the type and table name straight to GerSituacaoCadastral, either to build a temporary
 * table or to write data into one.
 */
namespace Talledex.UAU.Geral.AppService.SituacaoCadastral
{
    using Comp;

    public class SituacaoCadastralService
    {
        GerSituacaoCadastral SituacaoCadastral = new GerSituacaoCadastral();

        public void GerarTabelaTemporaria(int Tipo, string NomeTabela)
        {
            this.SituacaoCadastral.MontarTabelaTemporaria(Tipo, NomeTabela);
        }

        public void GravarDadosTabela(int Tipo, string NomeTabela, object Dados)
        {
            this.SituacaoCadastral.GravarTabelaTemporaria(Tipo, NomeTabela, Dados);
        }
    }
}
