/*
 * Performs whole-file reads, writes, deletes, existence, size and read-access checks, each
 * optionally under the impersonated network account chosen by the base class. Every public method
 * only picks the identity: when UseUserNetwork and UserExists both hold, it calls its private
 * Execute twin inside an AmbienteUsuarioExterno scope, and otherwise it calls the twin directly.
 * The twins do the System.IO work and route failures through HandleException. Some overloads throw
 * the wrapped exception, while the out-parameter overloads return false and hand it back instead.
 */
using System;
using System.ComponentModel;
using System.IO;
using System.Runtime.InteropServices;
using System.Security.Principal;
using System.Text;

namespace Talledex.UAU.GerenciadorArquivos.IOFiles
{
    internal class UAUFileInfo : UAUFileBase, IUAUFileInfo
    {
        #region Construtor

        public UAUFileInfo() { }

        #endregion

        #region Methods

        /// <summary>
        /// The using scope is disposed only after DeleteFileExecute has produced its result, so the
        /// whole deletion runs under the external identity. All other public methods here repeat
        /// this identity selection.
        /// </summary>
        public Boolean DeleteFile(String fullPath)
        {
            if (UseUserNetwork)
                if (UserExists)
                {
                    using (UserNetworkConfig.AmbienteUsuarioExterno())
                        return DeleteFileExecute(fullPath);
                }
                else
                    return DeleteFileExecute(fullPath);
            return DeleteFileExecute(fullPath);
        }

        /// <summary>
        /// Returns false without error when the file is absent and true once it has been deleted.
        /// Other failures, such as a read-only file or a denied access, are rethrown wrapped.
        /// </summary>
        private Boolean DeleteFileExecute(String fullPath)
        {
            //try deletion
            try
            {
                if (File.Exists(fullPath))
                {
                    File.Delete(fullPath);
                    return true;
                }
                return false;
            }
            catch (Exception exc)
            {
                throw HandleException(exc);
            }
        }

        public Byte[] LoadFile(String fullPath)
        {
            if (UseUserNetwork)
                if (UserExists)
                {
                    using (UserNetworkConfig.AmbienteUsuarioExterno())
                        return LoadFileExecute(fullPath);
                }
                else
                    return LoadFileExecute(fullPath);
            return LoadFileExecute(fullPath);
        }

        /// <summary>
        /// A missing file yields null instead of an exception, so callers must check for null. An
        /// existing empty file yields a zero-length array.
        /// </summary>
        private Byte[] LoadFileExecute(String fullPath)
        {
            //try load
            try
            {
                if (!File.Exists(fullPath))
                    return null;
                return File.ReadAllBytes(fullPath);
            }
            catch (Exception exc)
            {
                throw HandleException(exc);
            }
        }

        public String LoadFileString(String fullPath)
        {
            if (UseUserNetwork)
                if (UserExists)
                {
                    using (UserNetworkConfig.AmbienteUsuarioExterno())
                        return LoadFileStringExecute(fullPath);
                }
                else
                    return LoadFileStringExecute(fullPath);
            return LoadFileStringExecute(fullPath);
        }

        /// <summary>
        /// File.ReadAllText detects the encoding from a byte order mark and otherwise reads UTF-8.
        /// A missing file gives null.
        /// </summary>
        private String LoadFileStringExecute(String fullPath)
        {
            //try load
            try
            {
                if (!File.Exists(fullPath))
                    return null;
                return File.ReadAllText(fullPath);
            }
            catch (Exception exc)
            {
                throw HandleException(exc);
            }
        }

        public void SaveFile(String fullPath, Byte[] buffer)
        {
            if (UseUserNetwork)
                if (UserExists)
                {
                    using (UserNetworkConfig.AmbienteUsuarioExterno())
                        SaveFileExecute(fullPath, buffer);
                }
                else
                    SaveFileExecute(fullPath, buffer);
            else
                SaveFileExecute(fullPath, buffer);
        }

        /// <summary>
        /// WriteAllBytes creates the file or overwrites it completely. A missing directory is not
        /// created and surfaces as a wrapped exception.
        /// </summary>
        private void SaveFileExecute(String fullPath, Byte[] buffer)
        {
            //try write and close
            try
            {
                File.WriteAllBytes(fullPath, buffer);
            }
            catch (Exception exc)
            {
                throw HandleException(exc);
            }
        }

        public void SaveFile(String fullPath, String message)
        {
            if (UseUserNetwork)
                if (UserExists)
                {
                    using (UserNetworkConfig.AmbienteUsuarioExterno())
                        SaveFileExecute(fullPath, message);
                }
                else
                    SaveFileExecute(fullPath, message);
            else
                SaveFileExecute(fullPath, message);
        }

        /// <summary>
        /// Overwrites any existing content with the text written as UTF-8 without a byte order
        /// mark.
        /// </summary>
        private void SaveFileExecute(String fullPath, String message)
        {
            //try write and close
            try
            {
                File.WriteAllText(fullPath, message);
            }
            catch (Exception exc)
            {
                throw HandleException(exc);
            }
        }

        public Boolean SaveFile(String fullPath, Byte[] buffer, out Exception exception)
        {
            if (UseUserNetwork)
                if (UserExists)
                {
                    using (UserNetworkConfig.AmbienteUsuarioExterno())
                        return SaveFileExecute(fullPath, buffer, out exception);
                }
                else
                    return SaveFileExecute(fullPath, buffer, out exception);
            return SaveFileExecute(fullPath, buffer, out exception);
        }

        /// <summary>
        /// Never throws for I/O failures. On success exception is null and the result is true. On
        /// failure it carries the wrapped error and the result is false.
        /// </summary>
        private Boolean SaveFileExecute(String fullPath, Byte[] buffer, out Exception exception)
        {
            //try write and close
            try
            {
                File.WriteAllBytes(fullPath, buffer);
                exception = null;
                return true;
            }
            catch (Exception exc)
            {
                exception = HandleException(exc);
                return false;
            }
        }

        public Boolean LoadFile(String fullPath, out Byte[] buffer, out Exception exception)
        {
            if (UseUserNetwork)
                if (UserExists)
                {
                    using (UserNetworkConfig.AmbienteUsuarioExterno())
                        return LoadFileExecute(fullPath, out buffer, out exception);
                }
                else
                    return LoadFileExecute(fullPath, out buffer, out exception);
            return LoadFileExecute(fullPath, out buffer, out exception);
        }

        /// <summary>
        /// Unlike LoadFileExecute(String), there is no existence check. A missing file raises
        /// FileNotFoundException, which comes back wrapped, with buffer null and the result false.
        /// </summary>
        private Boolean LoadFileExecute(String fullPath, out Byte[] buffer, out Exception exception)
        {
            //try load
            try
            {
                buffer = File.ReadAllBytes(fullPath);
                exception = null;
                return true;
            }
            catch (Exception exc)
            {
                exception = HandleException(exc);
                buffer = null;
                return false;
            }
        }

        public Boolean FileExists(String fullPath)
        {
            if (UseUserNetwork)
                if (UserExists)
                {
                    using (UserNetworkConfig.AmbienteUsuarioExterno())
                        return FileExistsExecute(fullPath);
                }
                else
                    return FileExistsExecute(fullPath);
            return FileExistsExecute(fullPath);
        }

        /// <summary>
        /// File.Exists already reports false for bad paths or denied access rather than throwing,
        /// so the catch seldom runs.
        /// </summary>
        private Boolean FileExistsExecute(String fullPath)
        {
            //try run...
            try
            {
                return File.Exists(fullPath);
            }
            catch (Exception exc)
            {
                throw HandleException(exc);
            }
        }

        public Int64 FileSize(String fullPath)
        {
            if (UseUserNetwork)
                if (UserExists)
                {
                    using (UserNetworkConfig.AmbienteUsuarioExterno())
                        return FileSizeExecute(fullPath);
                }
                else
                    return FileSizeExecute(fullPath);
            return FileSizeExecute(fullPath);
        }

        /// <summary>
        /// FileInfo.Length throws when the file does not exist, so a missing file produces a
        /// wrapped exception here rather than a zero size.
        /// </summary>
        private Int64 FileSizeExecute(String fullPath)
        {
            //try load
            try
            {
                FileInfo fileInfo = new FileInfo(fullPath);
                return fileInfo.Length;
            }
            catch (Exception exc)
            {
                throw HandleException(exc);
            }
        }

        public Boolean FileReadPermission(String fullPath)
        {
            if (UseUserNetwork)
                if (UserExists)
                {
                    using (UserNetworkConfig.AmbienteUsuarioExterno())
                        return FileReadPermissionExecute(fullPath);
                }
                else
                    return FileReadPermissionExecute(fullPath);
            return FileReadPermissionExecute(fullPath);
        }

        /// <summary>
        /// The file is opened for reading and closed at once. Every exception, including a missing
        /// file, becomes false, so a missing file and a denied access look the same.
        /// HandleException is not used.
        /// </summary>
        private Boolean FileReadPermissionExecute(String fullPath)
        {
            try
            {
                using (File.Open(fullPath, FileMode.Open, FileAccess.Read)) { }
                return true;
            }
            catch { return false; };
        }

        #endregion

        #region Private Methods

        /// <summary>
        /// Builds a replacement exception whose message adds the Windows account and the thread's
        /// last Win32 error code. The original exception stays as InnerException.
        /// </summary>
        private Exception HandleException(Exception ex)
        {
            Win32Exception currentWinEx = null;
            // The Win32Exception constructor is guarded so that message building cannot itself
            // fail here. If it throws, the Win32 part is omitted.
            try { currentWinEx = new Win32Exception(Marshal.GetLastWin32Error()); }
            catch { }

            // Called while still inside any impersonation scope, so the name reported is the
            // identity that actually performed the failed operation.
            WindowsIdentity currentUser = WindowsIdentity.GetCurrent();
            var sb = new StringBuilder();
            sb.Append("Erro ao executar a operação: Usuário AD: " + currentUser.Name + "; ");

            if (currentWinEx != null)
            {
                sb.Append(string.Format("Win32 error: {0} - {1}; ", currentWinEx.NativeErrorCode, currentWinEx.Message));
            }

            sb.Append(ex.Message);

            // Example message: "Erro ao executar a operação: Usuário AD: DOMAIN\name; Win32 error:
            // N - text; " followed by the original message.
            return (new Exception(sb.ToString(), ex));
        }

        #endregion
    }
}
