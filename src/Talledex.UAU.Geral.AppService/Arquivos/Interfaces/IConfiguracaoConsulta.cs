/*
 * Query settings: separators and space-removal flags for folder and file names, the query's
 * columns and syntax, input, output and linked parameter names, two data dictionaries and a Valido
 * flag. The separators here are strings, unlike the char SeparadorNomes used elsewhere.
 */
using System.Collections.Generic;

namespace Talledex.UAU.Geral.AppService.Arquivos.Interfaces
{
    public interface IConfiguracaoConsulta
    {
        string SeparadorNomePasta { get; set; }
        string SeparadorNomeArquivo { get; set; }
        bool RemoverEspacoNomePasta { get; set; }
        bool RemoverEspacoNomeArquivo { get; set; }
        string[] ColunasConsulta { get; set; }
        string SintaxeConsulta { get; set; }        
        Dictionary<string, object> DicionarioDados { get; set; }
        Dictionary<string, string> ParametrosConsulta { get; set; }
        string[] ParametrosSaida { get; set; }
        string[] ParametrosEntrada { get; set; }
        string[] ParametrosVinculados { get; set; }
        bool Valido { get; set; }        
    }
}
