/*
 * Selection settings: key arrays for folder and file names, key data, empty-use flags, an
 * existing-query flag, space-cleaning flags and a char separator. ConfiguracaoSelecionarArquivos
 * also exposes DadosChave as DadosChave_acv.
 */
using System.Collections.Generic;

namespace Talledex.UAU.Geral.AppService.Arquivos.Interfaces
{
    public interface IConfiguracaoSelecionarArquivos
    {
        string[] ChaveNomePasta { get; set; }
        string[] ChaveNomeArquivo { get; set; }
        Dictionary<string, string> DadosChave { get; set; }
        bool ArquivoNomeUsoVazio { get; set; }
        bool ArquivoPastaUsoVazio { get; set; }
        bool ExisteConsulta { get; set; }
        bool LimparEspacosNome { get; set; }
        bool LimparEspacosPasta { get; set; }
        char SeparadorNomes { get; set; }
    }
}
