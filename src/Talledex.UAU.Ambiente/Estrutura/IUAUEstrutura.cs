namespace Talledex.UAU.Ambiente.Estrutura
{
    /// <summary>
    /// The UAU installation: its INI files, folders and SQL Server connection settings.
    /// </summary>
    public interface IUAUEstrutura
    {
        string NomeArquivoUAUSVR { get; }
        string NomeArquivoUAUBD { get; }
        string PastaArquivoUAUSVR { get; }
        string PastaArquivoUAUBD { get; set; }
        string PastaLayouts { get; }
        string PastaLogomarcas { get; }
        string PastaModulos { get; }
        string PastaArquivosTemp { get; }
        string SQLDataSource { get; set; }
        string SQLCatalogo { get; set; }
        string SQLUser { get; }
        string SQLPassWord { get; set; }
        string SQLProvider { get; set; }
        string CaminhoCompletoUAUSVR { get; }
        string CaminhoCompletoUAUBD { get; }
        FormaConexaoUau FormaConexaoUau { get; }
    }
}
