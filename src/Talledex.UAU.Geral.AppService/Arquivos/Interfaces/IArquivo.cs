/*
 * Describes a file or folder entry with content bytes, several location strings, an integer origin
 * and user and identifier fields. isArquivo separates files from folders, Tamanho is a string
 * rather than a number, and Empresa is optional.
 */
namespace Talledex.UAU.Geral.AppService.Arquivos.Interfaces
{
    public interface IArquivo
    {
        byte[] bytes { get; set; }
        string Diretorio { get; set; }
        string Nome { get; set; }
        string Tamanho { get; set; }
        string Tipo { get; set; }
        string Url { get; set; }
        int Origem { get; set; }
        string Extensao { get; set; }
        bool isArquivo { get; set; }
        string Parent { get; set; }
        string CaminhoExclusivo { get; set; }
        bool ControlaAnexoUAUWeb { get; set; }
        string Usuario { get; set; }
        string Identificador { get; set; }
        int? Empresa { get; set; }
        bool IsRenomear { get; set; }
        string Caminho { get; set; }
        string CaminhoPadrao { get; set; }
    }

}
