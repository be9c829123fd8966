/*
 * Process-wide singleton that appends lines to numbered text files under the system folder. It
 * moves to the next number when the current file reaches 30 MB or is missing. LogAsync serializes
 * writes with a semaphore, checks rotation, appends in UTF-8 and records the new file length. Log
 * blocks on LogAsync, and LogBackground hands entries to FileLoggerBackground, which later calls
 * Log on a worker thread. StartFile resets the name prefix and counter used by the next rotation.
 */
using System;
using System.Threading;
using System.IO;
using System.Text;
using System.Diagnostics;
using System.Threading.Tasks;

using Talledex.UAU.Injector.Helpers;
using System.Collections.Generic;
using Talledex.UAU.Helpers.Sistema;

namespace Talledex.UAU.Ambiente.Logger
{

    internal class FileLogger
    {
        private static FileLogger valueFileAccess;
        private static readonly object lockFileAccess = new object();
        public static FileLogger FileAccess
        {
            get
            {
                lock (FileLogger.lockFileAccess)
                {
                // basicFileName has to be set before the constructor runs, because StartFile
                // builds the file prefix from it.
                if (FileLogger.valueFileAccess == null)
                {
                    // Example: process 1234 in module UAUAPI gives "<PathSystemUAU>\1234UAUAPI-".
                    // StartFile adds the day, month, year, hour and minute plus "-X-", and
                    // rotation adds the counter and ".txt".
                    FileLogger.basicFileName =
                        Path.Combine(LocalizationHelpers.PathSystemUAU,
                            String.Format("{0}{1}-",Process.GetCurrentProcess().Id,UAUInfra.ContextoSeguranca.ModuloUau));
                    // 31457280 bytes is 30 × 1024 × 1024.
                    FileLogger.valueFileAccess = new FileLogger(31457280);// 30MB
                }
                return FileLogger.valueFileAccess;
                }
            }
        }

        private readonly SemaphoreSlim semaphoreWrite = new SemaphoreSlim(1, 1);
        private readonly SemaphoreSlim semaphoreCheck = new SemaphoreSlim(1, 1);
        private int numberFile;
        private string logFilePathStatic;
        private string logFilePath;

        private static string basicFileName { get; set; }
        private readonly long maxFileSizeInBytes;
        private long currentFileSize;

        private FileLogger(long maxFileSizeInBytes = 31457280)
        {
            this.maxFileSizeInBytes = maxFileSizeInBytes;
            this.StartFile();
            // This call is not awaited. Because semaphoreCheck is free here, WaitAsync completes
            // at once and the rotation runs synchronously, so logFilePath points at file 1 when
            // the constructor returns.
            this.CheckAndRotateLogFileAsync();
        }

        /// <summary>
        /// When the file already exists, writing continues at its current length, which is opened
        /// in append mode just to read it. Otherwise the size counter starts at 0.
        /// </summary>
        private void InitializeWriter()
        {
            if (File.Exists(logFilePath))
            {
                using (var writer = new StreamWriter(logFilePath, true, Encoding.UTF8))
                {
                    currentFileSize = writer.BaseStream.Length;
                }
            }
            else
                this.currentFileSize = 0;
        }

        private async Task CheckAndRotateLogFileAsync()
        {
            // The size tested is the length recorded after the last write.
            if (currentFileSize >= maxFileSizeInBytes || !File.Exists(logFilePath))
            {
                await semaphoreCheck.WaitAsync();

                try
                {
                    this.RotateLogFile();
                    this.InitializeWriter();
                }
                finally
                {
                    semaphoreCheck.Release();
                }
            }
        }

        private void RotateLogFile()
        {
            // The counter is incremented before use, so the first file of a series is number 1.
            numberFile++;
            logFilePath = string.Format("{0}{1}.txt", logFilePathStatic, numberFile);
        }

        public void StartFile()
        {
            logFilePathStatic= string.Format("{0}{1:ddMMyyyy-HHmm}-X-", basicFileName, DateTime.Now);
            numberFile = 0;
        }

        /// <summary>
        /// Semaphore bound to a key. WaitAsync waits on the base semaphore only when no key is held
        /// or the same key is passed, and it records the first key. Release frees the slot and
        /// clears the key only for the held key, and returns -1 for any other key.
        /// </summary>
        private class UauSemaphoreSlim : SemaphoreSlim
        {
            private string contantKey { get; set; }
            public UauSemaphoreSlim(int inicial, int max)
                : base(inicial, max)
            {
                this.contantKey = string.Empty;
            }

            public Task WaitAsync(string key)
            {
                try
                {
                    if (string.IsNullOrEmpty(contantKey) || contantKey == key)
                        return base.WaitAsync();
                    else
                        return new Task(() => { });
                }
                finally
                {
                    if (string.IsNullOrEmpty(contantKey))
                        contantKey = key;
                }
            }
            
            public int Release(string key)
            {
                try
                {
                    if (!string.IsNullOrEmpty(contantKey) && contantKey == key)
                        return base.Release();
                    else
                        return -1;
                }
                finally
                {
                    if (!string.IsNullOrEmpty(contantKey) && contantKey == key)
                        contantKey = string.Empty;
                }
            }
        }

        public void LogBackground(string message)
        {
            FileLoggerBackground.GetInstance.Log(UAULoggerType.Information, message, null, null, null, null);
        }

        //melhoria de escrever em background worker
        public void LogBackground(UAULoggerType type, string message, string key, object[] parameters, Dictionary<string, object> dicparameters, Exception exception)
        {
            FileLoggerBackground.GetInstance.Log(type, message, key, parameters, dicparameters, exception);
        }

        //Metodo sincrono chamaod o assincrono
        public void Log(string message)
        {
            // Running LogAsync on the thread pool keeps its awaits off the caller's
            // synchronization context while the caller blocks on the result.
            Task.Run(() => this.LogAsync(message)).GetAwaiter().GetResult();
        }

        //Metodo assincrono chamado
        public async Task LogAsync(string message)
        {
            // Writes are serialized so the rotation check, the path and the recorded size stay
            // consistent between one write and the next.
            await semaphoreWrite.WaitAsync();

            try
            {
                await this.CheckAndRotateLogFileAsync();
                using (var writer = new StreamWriter(logFilePath, true, Encoding.UTF8))
                {
                    await writer.WriteLineAsync(message);
                    writer.Flush();

                    // The length is read after the flush, so the next rotation check compares the
                    // real file size.
                    this.currentFileSize = writer.BaseStream.Length;
                }
            }
            finally
            {
                semaphoreWrite.Release();
            }
        }
    }
}
