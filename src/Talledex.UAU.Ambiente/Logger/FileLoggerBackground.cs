/*
 * Runs each log entry on its own BackgroundWorker. GetInstance lazily creates the single manager
 * and returns a new worker each time it is read. Each worker gets a fresh id, is wired to the
 * DoWork and completion handlers, and is kept in a list. Log packs the entry into a tuple and
 * starts the worker. DoWork formats the line and writes it through FileLogger.FileAccess; on
 * completion the worker is removed from the list and disposed.
 */
using System;
using System.Collections.Generic;
using System.ComponentModel;

namespace Talledex.UAU.Ambiente.Logger
{
    internal class FileLoggerBackground
    {
        private static FileLoggerBackground valueFileLogger;
        private static Object FileLoggerBackgroundLook =
            new Object();  // cria o objeto lock

        /// <summary>
        /// Shared id counter. It resets to 1 when it reaches long.MaxValue, so ids stay positive.
        /// </summary>
        private static long Number { get; set; }
        public static UAUBackgroundWorker GetInstance
        {
            get
            {
                lock (FileLoggerBackgroundLook)
                {
                    if (FileLoggerBackground.valueFileLogger == null)
                        FileLoggerBackground.valueFileLogger = new FileLoggerBackground();
                }
                // Every read of this property creates and registers a new worker. The list is
                // guarded by its own lock inside CreateNewBackgroundWorker.
                return FileLoggerBackground.valueFileLogger.CreateNewBackgroundWorker();
            }
        }

        /// <summary>
        /// Holds each worker from creation until its completion handler removes it.
        /// </summary>
        private List<UAUBackgroundWorker> workers;

        private FileLoggerBackground()
        {
            workers = new List<UAUBackgroundWorker>();
            Number = 0;
        }

        private UAUBackgroundWorker CreateNewBackgroundWorker()
        {
            lock (workers)
            {
                Number++;
                if (Number == long.MaxValue)
                    Number = 1;
                UAUBackgroundWorker worker = new UAUBackgroundWorker(Number);
                worker.DoWork += Worker_DoWork;
                worker.RunWorkerCompleted += Worker_RunWorkerCompleted;
                workers.Add(worker);
                return worker;
            }
        }

        private void Worker_RunWorkerCompleted(object sender, RunWorkerCompletedEventArgs e)
        {
            lock (workers)
            {
                // Finds the worker by the sender, because reading Result rethrows any error raised
                // in DoWork.
                Int32 workerFix = workers.FindIndex(x => x.Id == ((UAUBackgroundWorker)sender).Id);
                if (workerFix > -1)
                {
                    var data = workers[workerFix];
                    this.workers.RemoveAt(workerFix);
                    // The worker is disposed only after it has been removed from the list, all
                    // under the list lock.
                    data.Dispose();
                }
            }
        }

        public class UAUBackgroundWorker : BackgroundWorker
        {
            public UAUBackgroundWorker(long pId)
            {
                this.Id = pId;
            }

            public long Id { get; }

            public void Log(UAULoggerType type, string message, string key, object[] parameters, Dictionary<string, object> dicparameters, Exception exception)
            {
                var argument = new Tuple<long, UAULoggerType, string, string, object[], Dictionary<string, object>, Exception>(
                    this.Id
                    , type
                    , message
                    , key
                    , parameters
                    , dicparameters
                    , exception
                    );
                // Each worker from GetInstance is started once here, so it is never asked to run
                // while busy.
                RunWorkerAsync(argument);
            }
        }

        private void Worker_DoWork(object sender, DoWorkEventArgs e)
        {
            var Argument = (Tuple<long, UAULoggerType, string, string, object[], Dictionary<string, object>, Exception>)e.Argument;

            try
            {
                // The segment order is severity, message, key labelled "CHAVE", positional
                // parameters, dictionary and exception. Each overload is picked by the static type
                // of its tuple item.
                string messageLog = Argument.Item2
                    .FormatItemLineLog(Argument.Item3)
                    .FormatItemLineLog(Argument.Item4, "CHAVE")
                    .FormatItemLineLog(Argument.Item5)
                    .FormatItemLineLog(Argument.Item6)
                    .FormatItemLineLog(Argument.Item7);

                // The Log call blocks this worker thread until the line has been appended to the
                // file.
                FileLogger.FileAccess.Log(messageLog.CreateLineLog());
            }
            finally
            {
                // Set in finally so the id is always stored. If formatting throws, reading Result
                // rethrows that error.
                e.Result = Argument.Item1;
            }
        }
    }

}
