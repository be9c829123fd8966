/*
 * Declares the settable members of a file entry. Arquivo exposes each one as a data member, so
 * renaming one here also changes the serialized contract.
 */
namespace Talledex.UAU.Infra.Arquivos.Interfaces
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

        string Extencao { get; set; }

        bool isArquivo { get; set; }

        string Parent { get; set; }
    }
}
