/*
 * Appends each message, prefixed with the local time, to InstallRepairLog.txt in the temp folder,
 * reopening the file per call.
 */
using System;
using System.IO;

namespace InstallRepair
{
    public static class Logger
    {
        public static void WriteLog(string message) {
            using (StreamWriter logFile = new StreamWriter(Path.GetTempPath() + "InstallRepairLog.txt", true)) {
                logFile.WriteLine(string.Format("{0} : {1}", DateTime.Now, message));
            }
        } 
    }
}
