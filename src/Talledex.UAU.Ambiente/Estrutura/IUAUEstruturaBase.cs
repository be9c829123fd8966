/*
 * Declares the contract for a UAU environment: the names and folders of the two INI files, the
 * subfolders and full paths derived from them, and the SQL Server connection values, some of them
 * settable.
 */
namespace Talledex.UAU.Ambiente.Estrutura
{
    internal interface IUAUEstruturaBase
    {
        string NomeArquivoUAUSVR { get; }
        string NomeArquivoUAUBD { get; }
        string PastaArquivoUAUSVR { get; }
        string PastaArquivoUAUBD { get; set; }
        string PastaLayouts { get; }
        string PastaLogomarcas { get; set; }
        string PastaModulos { get; }
        string PastaArquivosTemp { get; }
        string SQLDataSource { get; set; }
        string SQLCatalogo { get; set; }
        string SQLUser { get; }
        string SQLPassWord { get; set; }
        string SQLProvider { get; set; }
        string CaminhoCompletoUAUSVR { get; }
        string CaminhoCompletoUAUBD { get; }
    }
}
