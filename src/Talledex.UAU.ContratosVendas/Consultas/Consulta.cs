/*
 * Picks one of eight query methods on a new Consultas object, based on which of three filters are
 * filled in: nota fiscal (keyed on notaVenda), parcel type and client. A filter counts as present
 * when its string is neither null nor empty. The chosen method receives the date range, the
 * blnOcultaParcela flag, the login, the chosen works and the view, plus only the arguments of the
 * filters in play. Its result string is returned unchanged.
 */
namespace Talledex.UAU.ContratosVendas.Consultas
{
    public class Consulta
    {
        public string RetornaConsultaRecebidas(string dataInicial, string dataFinal, bool blnOcultaParcela, string usrLogin, string strObrasEscolhidas, string strVisao, string notaEmpresa,
            string notaObra, string notaVenda, string notaNum, string strTipoParcelas, string strCliente, int option)
        {
            // A new Consultas instance is made on every call, so nothing is carried over between
            // calls.
            Consultas consultaNova = new Consultas();

            // Only notaVenda decides whether the nota fiscal filter applies. On this branch
            // notaEmpresa, notaObra and notaNum are ignored even when they are set.
            if (string.IsNullOrEmpty(notaVenda))
            {
                if (string.IsNullOrEmpty(strTipoParcelas))
                {
                    if (string.IsNullOrEmpty(strCliente))
                    {
                        return consultaNova.ConsultaRecebidasSemFiltro(dataInicial, dataFinal, blnOcultaParcela, usrLogin, strObrasEscolhidas, strVisao);
                    }
                    else
                    {
                        // option travels only together with strCliente, so it is dropped in every
                        // branch where the client filter is empty.
                        return consultaNova.ConsultaRecebidasPorCliente(dataInicial, dataFinal, blnOcultaParcela, usrLogin, strObrasEscolhidas, strVisao,
                            strCliente, option);
                    }
                }
                else
                {
                    if (string.IsNullOrEmpty(strCliente))
                    {
                        return consultaNova.ConsultaRecebidasPorTipoParcelas(dataInicial, dataFinal, blnOcultaParcela, usrLogin, strObrasEscolhidas, strVisao,
                         strTipoParcelas);
                    }
                    else
                    {
                        return consultaNova.ConsultaRecebidasPorClienteTipoParcelas(dataInicial, dataFinal, blnOcultaParcela, usrLogin, strObrasEscolhidas, strVisao,
                            strCliente, option, strTipoParcelas);
                    }
                }
            }
            else
            {
                if (string.IsNullOrEmpty(strTipoParcelas))
                {
                    if (string.IsNullOrEmpty(strCliente))
                    {
                        return consultaNova.ConsultaRecebidasPorNotaFiscal(dataInicial, dataFinal, blnOcultaParcela, usrLogin, strObrasEscolhidas, strVisao,
                        notaEmpresa, notaObra, notaVenda, notaNum);
                    }
                    else
                    {
                        return consultaNova.ConsultaRecebidasPorNotaFiscalCliente(dataInicial, dataFinal, blnOcultaParcela, usrLogin, strObrasEscolhidas, strVisao,
                        notaEmpresa, notaObra, notaVenda, notaNum, strCliente, option);
                    }
                }
                else
                {
                    if (string.IsNullOrEmpty(strCliente))
                    {
                        return consultaNova.ConsultaRecebidasPorNotaFiscalTipoParcelas(dataInicial, dataFinal, blnOcultaParcela, usrLogin, strObrasEscolhidas,
                            strVisao, notaEmpresa, notaObra, notaVenda, notaNum, strTipoParcelas);
                    }
                    else
                    {
                        // Reached when notaVenda, strTipoParcelas and strCliente are all non-empty
                        // (for example notaVenda "15"), and every argument is passed through.
                        return consultaNova.ConsultaRecebidasTodosFiltros(dataInicial, dataFinal, blnOcultaParcela, usrLogin, strObrasEscolhidas, strVisao,
                            notaEmpresa, notaObra, notaVenda, notaNum, strTipoParcelas, strCliente, option);
                    }
                }
            }
        }
    }
}
