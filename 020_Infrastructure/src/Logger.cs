/*
 * Static Logger passes each message to the LogProcessor singleton. LogProcessor queues messages as
 * (raise alert, text, time) tuples in a BlockingCollection and drains them on one background
 * thread into the current ILogger. TraceLogger is an ILogger that writes through named
 * System.Diagnostics.Trace listeners to timestamped files under LogFiles\Traces and
 * LogFiles\Alerts below the current directory. The caller assigns CurrentLogger first, which
 * initializes the sink, and then calls StartLogger. Messages written before a start or after a
 * stop are dropped.
 */
using System;
using System.Diagnostics;
using System.IO;
using System.Linq;
using System.Configuration;
using System.Collections.Concurrent;
using System.Threading;
namespace Infrastructure
{
    [Serializable]
    public class Logger
    {
        public static void WriteLog(string pstrMessage)
        {
            WriteLog(pstrMessage, false);
        }
        public static void WriteLog(string pstrMessage, Boolean pblnRaiseAlert)
        {
            LogProcessor.GetInstance.WriteLog(pstrMessage, pblnRaiseAlert);
        }
    }
    public class LogProcessor
    {
        /// <summary>
        /// Read once at construction from the StartTrace app setting and handed to every logger
        /// assigned to CurrentLogger.
        /// </summary>
        bool IS_ErrorLoggingEnabled;
        /// <summary>
        /// Set only by StartLogger and StopLogger; WriteLog drops messages while it is false.
        /// </summary>
        public bool Logging = false;
        ILogger mobjCurrentLogger;
        /// <summary>
        /// Together with the queue being completed and empty, this ends the worker loop.
        /// </summary>
        bool mblnStopProcessing = false;
        Thread mobjLoggerThread;
        /// <summary>
        /// Recreated on each StartLoggerThread, so the previous queue is replaced on a restart.
        /// </summary>
        BlockingCollection<Tuple<bool, string, DateTime>> mobjMessageCollection;
        public ILogger CurrentLogger
        {
            get { return mobjCurrentLogger; }
            // The new logger is initialized as soon as it is assigned; for TraceLogger that reads
            // config, creates the directories and deletes old logs.
            set
            {
                mobjCurrentLogger = value;
                CurrentLogger.InitializeLogger(IS_ErrorLoggingEnabled);
            }
        }
        private LogProcessor()
        {
            Initialize();
        }
        /// <summary>
        /// The static field in the nested SingletonHelper is created by its type initializer, once,
        /// on first access.
        /// </summary>
        public static LogProcessor GetInstance
        {
            get
            {
                return SingletonHelper.GetInstance;
            }
        }
        private void Initialize()
        {
            // Inside the devenv process the config is not read, so full tracing stays off.
            if (!IsInDesignerMode()) { IS_ErrorLoggingEnabled = CheckIfLoggingEnabled(); }
        }
        static bool IsInDesignerMode()
        {
            // Trim and ToUpper make the match case-insensitive, e.g. "devenv" becomes "DEVENV".
            if (Process.GetCurrentProcess().ProcessName.Trim().ToUpper() == "DEVENV")
            { return true; }
            else { return false; }
        }
        bool CheckIfLoggingEnabled()
        {
            AppSettingsReader configurationAppSettings = new AppSettingsReader();
            // If "StartTrace" is missing or not a bool, full tracing stays off.
            try
            {
                return ((bool)(configurationAppSettings.GetValue("StartTrace", typeof(bool))));
            }
            catch { return false; }
        }
        public void StartLogger(bool startForceFull = false)
        {
            // With no CurrentLogger set, nothing happens and Logging stays false, so WriteLog
            // keeps dropping messages.
            if (CurrentLogger != null)
            {
                mblnStopProcessing = false;
                StartLoggerThread();
                CurrentLogger.StartLogger(startForceFull);
                Logging = true;
            }
        }
        public void StopLogger()
        {
            try
            {
                // The order matters: set the flag, then call CompleteAdding so Take stops
                // blocking, then Join until the queue drains, and only then stop the sink so its
                // files close after the last write.
                mblnStopProcessing = true;
                try { mobjMessageCollection.CompleteAdding(); mobjLoggerThread.Join(); }
                catch { }
                try
                {
                    if (CurrentLogger != null)
                        CurrentLogger.StopLogger();
                }
                catch { }
                Logging = false;
            }
            catch { }
        }
        /// <summary>
        /// Requires a prior StartLogger, because that call creates the queue.
        /// </summary>
        public int LoggerQueueSize()
        {
            return mobjMessageCollection.Count;
        }
        internal void WriteLog(string pstrMessage, bool pblnRaiseAlert)
        {
            // Checking Logging first keeps a never-started processor from touching the null queue;
            // the IsAddingCompleted check avoids Add after CompleteAdding.
            if (Logging && !mobjMessageCollection.IsAddingCompleted)
            {
                // The timestamp is taken at enqueue, so the written time is when WriteLog was
                // called, not when the worker wrote it.
                mobjMessageCollection.Add(Tuple.Create(pblnRaiseAlert, pstrMessage, DateTime.Now));
            }
        }

        private void StartLoggerThread()
        {
            mobjMessageCollection = new BlockingCollection<Tuple<bool, string, DateTime>>();
            mobjLoggerThread = new Thread(StartProcessingMessages);
            mobjLoggerThread.Name = "Logger Thread";
            // A background thread does not keep the process alive, so messages still queued at
            // exit without StopLogger are not written.
            mobjLoggerThread.IsBackground = true;
            mobjLoggerThread.Priority = System.Threading.ThreadPriority.BelowNormal;
            mobjLoggerThread.Start();
        }
        private void StartProcessingMessages()
        {
            try
            {
                Tuple<bool, string, DateTime> message = null;
                // Keeps running until a stop is requested and the collection is both closed to
                // adding and empty, so queued items are drained after CompleteAdding.
                while (!mblnStopProcessing || !mobjMessageCollection.IsCompleted)
                {
                    try
                    {
                        if (!mobjMessageCollection.IsCompleted)
                        {
                            // Take blocks while the queue is empty. If CompleteAdding happens
                            // during the wait it throws, and the exception is swallowed before the
                            // loop condition is checked again. Sink exceptions are also swallowed,
                            // so one failing message does not end the thread.
                            message = mobjMessageCollection.Take();
                            CurrentLogger.ProcessMessage(message);
                        }
                    }
                    catch (Exception ex) { }
                }
            }
            catch { }
        }
        [Serializable]
        private class SingletonHelper
        {
            static readonly LogProcessor SingletonInstance = new LogProcessor();
            public static LogProcessor GetInstance
            {
                get
                {
                    return SingletonInstance;
                }
            }
        }
    }
    [Serializable]
    public class TraceLogger : ILogger
    {
        /// <summary>
        /// Names used to look up the two listeners in Trace.Listeners.
        /// </summary>
        internal const string TRACE_NAME = "StartTrace";
        internal const string TRACE_NAME_ALert = "StartTrace_Alert";
        string _TRACE_File_NAME;
        public bool Logging = false;
        public string TRACE_FILE_NAME
        {
            // Returns the path stored by the setter if there is one. Otherwise it builds a path on
            // each read from the current time, such as LogFiles\Traces\Traces_<dd-MM-yyyy
            // HH_mm_ss>.lg, relative to the current directory.
            get
            {
                if (!string.IsNullOrWhiteSpace(_TRACE_File_NAME))
                {
                    return _TRACE_File_NAME;
                }
                return OutputDirectoryName + @"\" + OutputErrorDirectoryName + @"\" + OutputErrorDirectoryName + "_" + System.DateTime.Now.ToString("dd-MM-yyyy HH_mm_ss") + ".lg";
            }
            set
            {
                // The assigned value becomes the file prefix, and the timestamp is fixed at the
                // moment of assignment.
                _TRACE_File_NAME = OutputDirectoryName + @"\" + OutputErrorDirectoryName + @"\" + @value + "_" + System.DateTime.Now.ToString("dd-MM-yyyy HH_mm_ss") + ".lg";
            }
        }
        string TRACE_FILE_SIZE_CONFIG_NAME = "TraceFileSize";
        /// <summary>
        /// Default of 5000000, replaced by the TraceFileSize setting when that setting reads as
        /// Int64.
        /// </summary>
        long TRACE_FILE_SIZE = 5000000;
        /// <summary>
        /// Built when the instance is created, so all alert output of the process shares one file.
        /// </summary>
        string TRACE_FILE_NAME_ALERT = OutputDirectoryName + @"\" + OutputInteractiveDirectoryName + @"\" + OutputInteractiveDirectoryName + "_" + System.DateTime.Now.ToString("dd-MM-yyyy HH_mm_ss") + ".lg";
        /// <summary>
        /// Used to indent messages that contain no '&gt;'.
        /// </summary>
        string Spacer = "                       ";
        #region Logger Implimentation

        static string OutputDirectoryName = "LogFiles";
        static string OutputErrorDirectoryName = "Traces";
        static string OutputInteractiveDirectoryName = "Alerts";

        bool IS_ErrorLoggingEnabled;
        private TraceLogger()
        {
        }
        public static TraceLogger GetInstance
        {
            get
            {
                return SingletonHelper.GetInstance;
            }
        }
        /// <summary>
        /// Called from the LogProcessor.CurrentLogger setter. It stores the flag, reads the size
        /// setting, ensures the directories exist and then prunes old files.
        /// </summary>
        void ILogger.InitializeLogger(bool pblnErrorLoggingEnabled)
        {
            IS_ErrorLoggingEnabled = pblnErrorLoggingEnabled;
            ReadConfiguration();
            CreateOutputDirectories();
            DeleteOldLogs();
        }
        private void ReadConfiguration()
        {
            AppSettingsReader configurationAppSettings = new AppSettingsReader();
            try
            {
                // If the setting is missing or invalid, the current value is kept.
                TRACE_FILE_SIZE = Convert.ToInt64((configurationAppSettings.GetValue(TRACE_FILE_SIZE_CONFIG_NAME, typeof(Int64))));
            }
            catch { }
        }
        private void CreateOutputDirectories()
        {
            // Paths are built from the current directory at call time, so a later directory change
            // points elsewhere.
            if (!(Directory.Exists(Directory.GetCurrentDirectory() + @"\" + OutputDirectoryName)))
            { Directory.CreateDirectory(Directory.GetCurrentDirectory() + @"\" + OutputDirectoryName); }
            if (!(Directory.Exists(Directory.GetCurrentDirectory() + @"\" + OutputDirectoryName + @"\" + OutputErrorDirectoryName)))
            { Directory.CreateDirectory(Directory.GetCurrentDirectory() + @"\" + OutputDirectoryName + @"\" + OutputErrorDirectoryName); }
            if (!(Directory.Exists(Directory.GetCurrentDirectory() + @"\" + OutputDirectoryName + @"\" + OutputInteractiveDirectoryName)))
            { Directory.CreateDirectory(Directory.GetCurrentDirectory() + @"\" + OutputDirectoryName + @"\" + OutputInteractiveDirectoryName); }

        }
        private void DeleteOldLogs()
        {
            try
            {
                if (Directory.Exists(Directory.GetCurrentDirectory() + @"\" + OutputDirectoryName + @"\" + OutputErrorDirectoryName))
                {

                    DirectoryInfo d = new DirectoryInfo(Directory.GetCurrentDirectory() + @"\" + OutputDirectoryName + @"\" + OutputErrorDirectoryName);
                    // Compares calendar dates: if today is the 10th, trace files created on the
                    // 5th or earlier are deleted.
                    var from_date = DateTime.Now.AddDays(-5);
                    var FilesToDelete = d.GetFiles().Where(file => file.CreationTime.Date <= from_date.Date).Select(file => file.FullName);
                    foreach (var n in FilesToDelete)
                    {
                        // Clearing attributes such as read-only lets Delete proceed. Any error
                        // stops this folder's pass, but the Alerts pass below has its own try and
                        // still runs.
                        File.SetAttributes(n, FileAttributes.Normal);
                        File.Delete(n);
                    }
                }
            }
            catch (System.Exception ex) { }
            try
            {
                if (Directory.Exists(Directory.GetCurrentDirectory() + @"\" + OutputDirectoryName + @"\" + OutputInteractiveDirectoryName))
                {

                    DirectoryInfo d = new DirectoryInfo(Directory.GetCurrentDirectory() + @"\" + OutputDirectoryName + @"\" + OutputInteractiveDirectoryName);
                    // Alert files are kept for one month rather than five days.
                    var from_date = DateTime.Now.AddMonths(-1);
                    var FilesToDelete = d.GetFiles().Where(file => file.CreationTime.Date <= from_date.Date).Select(file => file.FullName);
                    foreach (var n in FilesToDelete)
                    {
                        File.SetAttributes(n, FileAttributes.Normal);
                        File.Delete(n);
                    }
                }
            }
            catch (System.Exception ex) { }
        }
        void ILogger.StartLogger(bool startForceFull)
        {
            // Runs on the first start or when forced. A forced start skips the alert listener and
            // adds the trace listener even when StartTrace is off.
            if ((!Logging || startForceFull))
            {
                try
                {
                    TextWriterTraceListener oTrace;
                    #region AlertLogging
                    if (!startForceFull)
                    {
                        oTrace = null;
                        oTrace = new TextWriterTraceListener(Directory.GetCurrentDirectory() + "\\" + TRACE_FILE_NAME_ALERT);
                        oTrace.Name = TRACE_NAME_ALert;
                        if (!(Trace.Listeners.Contains(oTrace)))
                        {
                            Trace.Listeners.Add(oTrace);
                        }
                        // With AutoFlush on, each Trace write is flushed to the files.
                        Trace.AutoFlush = true;
                    }
                    #endregion 
                    if (IS_ErrorLoggingEnabled || startForceFull)
                    {
                        oTrace = null;
                        // The TRACE_FILE_NAME getter runs here, so the file carries the start time
                        // unless the setter was used.
                        oTrace = new TextWriterTraceListener(Directory.GetCurrentDirectory() + "\\" + TRACE_FILE_NAME);
                        oTrace.Name = TRACE_NAME;
                        if (!(Trace.Listeners.Contains(oTrace)))
                        {
                            Trace.Listeners.Add(oTrace);
                        }
                        Trace.AutoFlush = true;
                    }
                }
                catch { }
                // Set even if listener creation threw, so later non-forced starts do nothing.
                Logging = true;
            }

        }
        void ILogger.StopLogger()
        {
            try
            {
                // The named listeners are closed before Clear so their files are flushed and
                // released. Clear also removes every other listener in Trace.Listeners.
                if (Trace.Listeners[TRACE_NAME] != null)
                    Trace.Listeners[TRACE_NAME].Close();
                if (Trace.Listeners[TRACE_NAME_ALert] != null)
                    Trace.Listeners[TRACE_NAME_ALert].Close();
                Trace.Listeners.Clear();
            }
            catch { }
            Logging = false;
        }
        void ILogger.ProcessMessage(Tuple<bool, string, DateTime> m)
        {
            // Alert messages go to the alert file and also to the trace file below when that
            // listener exists.
            if (m.Item1 && Trace.Listeners[TRACE_NAME_ALert] != null)
            {
                if (m.Item2.Contains(">"))
                {
                    Trace.Listeners[TRACE_NAME_ALert].WriteLine(m.Item3.ToString("HH:mm:ss.ffffff") + " " + m.Item2);
                }
                else
                {
                    // Newlines become a tab plus spaces so continuation lines stay indented:
                    // "a\nb" is written as the time, the spacer, then "a\t…b". Messages containing
                    // '>' get a single space and no replacement.
                    Trace.Listeners[TRACE_NAME_ALert].WriteLine(m.Item3.ToString("HH:mm:ss.ffffff") + Spacer + m.Item2.Replace("\n", "\t                                  "));
                }
            }
            if (Trace.Listeners[TRACE_NAME] != null)
                if (m.Item2.Contains(">"))
                {
                    Trace.Listeners[TRACE_NAME].WriteLine(m.Item3.ToString("HH:mm:ss.ffffff") + " " + m.Item2);
                }
                else
                {
                    Trace.Listeners[TRACE_NAME].WriteLine(m.Item3.ToString("HH:mm:ss.ffffff") + Spacer + m.Item2.Replace("\n", "\t                                  "));
                }
            // Flushes every registered Trace listener, not only these two.
            Trace.Flush();
        }
        #endregion
        [Serializable]
        private class SingletonHelper
        {
            static readonly TraceLogger SingletonInstance = new TraceLogger();
            public static TraceLogger GetInstance
            {
                get
                {
                    return SingletonInstance;
                }
            }
        }
    }




}
