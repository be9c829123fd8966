using System;

namespace Talledex.UAU.GerenciadorArquivos.IOFiles
{
    /// <summary>
    /// File reads and writes that run as the registered network user when there is one.
    /// </summary>
    public interface IUAUFileInfo
    {
        Boolean DeleteFile(String fullPath);

        Byte[] LoadFile(String fullPath);
        Boolean LoadFile(String fullPath, out Byte[] buffer, out Exception exception);
        String LoadFileString(String fullPath);

        void SaveFile(String fullPath, Byte[] buffer);
        void SaveFile(String fullPath, String message);
        Boolean SaveFile(String fullPath, Byte[] buffer, out Exception exception);

        Boolean FileExists(String fullPath);
        Int64 FileSize(String fullPath);
        Boolean FileReadPermission(String fullPath);
    }
}
