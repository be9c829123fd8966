/*
 * Declares contract helper operations that return a single value or perform an action, unlike the
 * sequence queries of IAssistenteFaturamentoDireto.
 */
using Talledex.UAU.Dal.Interfaces.Dto;
using System;

namespace Talledex.UAU.ContratosObras.Proxy
{
    public interface IContratosObrasProxy
    {
        double CalculaSaldoReajustado(short empresa, string obra, int contrato, byte casasDecPreco);

        string RetornarUFObra(short empresa, string obra);

        string ConsultarConfigGerais(string configuracao, string strValorDefault);

        DateTime RetornaDataUtil(DateTime data, byte tipo, short empresa, string obra);

        double RetornarTotalDescontosContrato(short empresa, int contrato);

        /// <summary>
        /// Success is reported through the out flag apart from the returned string, so callers
        /// check sucesso rather than the text.
        /// </summary>
        string GravarRequisicoesFaturamento(IDadosFaturamentoGravarDto dadosFaturamento, out bool sucesso);

        /// <summary>
        /// Any implementation must assign the out mensagem before it returns the converted
        /// quantity.
        /// </summary>
        double ConversaoUnidadeQtde(double qtdeAlterada, string unidade, string unidadeConv, int casasDecQtde, out string mensagem);

        void GerarRelatorioFaturamentoDireto(IConfigImpressaoRequisicaoDto configImpressao);
    }
}
