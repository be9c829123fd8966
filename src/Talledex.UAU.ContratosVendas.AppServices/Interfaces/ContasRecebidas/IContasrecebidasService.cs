/*
 * Declares the read queries behind received accounts: the main query plus person, invoice and
 * installment-type lookups. Each method lets the caller choose the concrete row class T, which
 * must implement the matching interface.
 */
using System.Collections.Generic;

namespace Talledex.UAU.ContratosVendas.AppServices.Interfaces.ContasRecebidas
{
    public interface IContasRecebidasService
    {
        /// <summary>
        /// Every filter is passed as a string, including the date range. Date parsing and the
        /// format of list values such as strObrasEscolhidas are therefore left to the
        /// implementation. option is an int selector.
        /// </summary>
        List<T> ConsultarContasRecebidas<T>(string dataInicial, string dataFinal, string usrLogin, 
            string strObrasEscolhidas, string strVisao, string notaEmpresa, 
            string notaObra, string notaVenda, string notaNum, string strTipoParcelas,
            string strCliente, int option) where T : class, IContasRecebidas;

        List<T> ConsultarPessoas<T>() where T : class, IFiltroPessoas;

        List<T> ConsultarNotasFiscais<T>() where T : class, IFiltroNotaFiscal;

        List<T> ConsultarTiposParcela<T>() where T : class, IFiltroTiposParcela;
    }
}
