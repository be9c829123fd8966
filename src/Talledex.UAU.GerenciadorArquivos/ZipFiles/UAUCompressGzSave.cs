namespace Talledex.UAU.GerenciadorArquivos.ZipFiles
{
    /// <summary>
    /// Which files Save writes: the compressed one, the extracted ones, or both.
    /// </summary>
    public enum UAUCompressGzSave
    {
        Ambos = 0,
        Compactado = 1,
        Unzip = 2
    }
}
