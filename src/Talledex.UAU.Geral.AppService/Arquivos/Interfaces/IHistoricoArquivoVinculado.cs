/*
 * History entry for a linked file: a number, an identifier, an optional company, a byte action
 * code, a path, a user, an optional date, a byte origin and two more path strings.
 */
using System;

namespace Talledex.UAU.Geral.AppService.Arquivos.Interfaces
{
    public interface IHistoricoArquivoVinculado
    {
        int Num_harq { get; set; }
        string Identificador_harq { get; set; }
        int? Empresa_harq { get; set; }
        byte Acao_harq { get; set; }
        string Caminho_harq { get; set; }
        string UsrCad_harq { get; set; }
        DateTime? DataCad_harq { get; set; }
        string Local_arq { get; set; }
        string CaminhoNomeArq { get; set; }
        byte Origem_harq { get; set; }
    }
}
