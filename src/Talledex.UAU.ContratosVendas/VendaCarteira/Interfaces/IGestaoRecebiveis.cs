/*
 * Spreadsheet round trip: writes a model sheet to a path, reads an import file into
 * GestaoRecebiveisImportacaoExcel rows with an out message, and exports a list of
 * IVendaCarteiraReceberRecebidaFiltro installments to a file.
 */
using static Talledex.UAU.ContratosVendas.VendaCarteira.Recebiveis.GestaoRecebiveis;
using Talledex.UAU.Dal.Interfaces.Dto;
using System.Collections.Generic;

namespace Talledex.UAU.ContratosVendas.VendaCarteira.Interfaces
{
    public interface IGestaoRecebiveis
    {
        void GerarPlanilhaModelo(string caminhoArquivo);

        List<GestaoRecebiveisImportacaoExcel> RetornaDadosArquivoImportacaoObras(string caminhoArquivoLocal, out string mensagem);

        void ExportarParcelasParaExcel(List<IVendaCarteiraReceberRecebidaFiltro> listaParcelas, string caminhoArquivo);
    }
}
