/*
 * File-or-folder entry with a name, a full name, a string size and a type; isArquivo separates
 * files from folders.
 */
namespace Talledex.UAU.Geral.AppService.Arquivos.Interfaces
{
    public interface IArquivoNuvem
    {
        string Nome { get; set; }
        string NomeCompleto { get; set; }
        string Tamanho { get; set; }
        string Tipo { get; set; }
        string Extencao { get; set; }
        bool isArquivo { get; set; }
        string Parent { get; set; }
    }
}
