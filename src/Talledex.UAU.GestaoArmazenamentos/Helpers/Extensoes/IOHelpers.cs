namespace Talledex.UAU.GestaoArmazenamentos.Helpers.Extensoes
{
    /// <summary>The file-system checks of the helpers, as this part calls them.</summary>
    internal static class IOHelpers
    {
        public static string DirectoryParent(string path)
        {
            return Talledex.UAU.Helpers.Extensoes.IOHelpers.DirectoryParent(path);
        }
    }
}

namespace Talledex.UAU.GestaoArmazenamentos
{
    /// <summary>The helpers' file-system checks as extensions of a path.</summary>
    internal static class ExtensoesIO
    {
        public static bool IsFolderRead(this string path)
        {
            return Talledex.UAU.Helpers.Extensoes.IOHelpers.IsFolderRead(path);
        }

        public static bool IsFileRead(this string caminhoCompleto)
        {
            return Talledex.UAU.Helpers.Extensoes.IOHelpers.IsFileRead(caminhoCompleto);
        }

        public static bool IsFileWriter(this string caminhoPasta)
        {
            return Talledex.UAU.Helpers.Extensoes.IOHelpers.IsFileWriter(caminhoPasta);
        }

        public static string DirectoryParent(this string path)
        {
            return Talledex.UAU.Helpers.Extensoes.IOHelpers.DirectoryParent(path);
        }
    }
}
