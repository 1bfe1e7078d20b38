using System;
using System.IO;
using System.Windows.Forms;

namespace App.Strings
{
    /// <summary>
    /// The program's one error report: each exception is appended to the program's log, which
    /// stays open until Close.
    /// </summary>
    public static class ErrorReporter
    {
        public static readonly string LogPath = Path.ChangeExtension(Application.ExecutablePath, ".log");
        private static StreamWriter log;

        public static void Report(Exception ex)
        {
            lock (typeof(ErrorReporter))
            {
                if (log == null) { log = new StreamWriter(LogPath, true) { AutoFlush = true }; }
                log.WriteLine(DateTime.Now + " " + ex);
            }
        }

        public static void Close()
        {
            lock (typeof(ErrorReporter))
            {
                if (log != null) { log.Close(); log = null; }
            }
        }
    }
}
