/*
 * Uploads the log file of the NLog target named "logfile" over a channel built from the
 * "NetTcpBinding_IFileTransferLibrary" endpoint configuration, then sends a notification naming
 * the machine and file. Any exception goes to standard error with exit code 1; success returns 0.
 */
using System;
using System.IO;
using System.ServiceModel;
using ErrorReport.serviceTcp;
using NLog;
using NLog.Targets;

namespace ErrorReport
{
    /// <summary>
    /// Started by Lorvimex's "report a ticket" (iReportTicket): uploads the program's log file and sends a notification.
    /// </summary>
    static class Program
    {
        static int Main()
        {
            try
            {
                string logFileName = ((FileTarget)LogManager.Configuration.FindTargetByName("logfile")).FileName.Render(new LogEventInfo());
                var service = new ChannelFactory<IFileTransferLibrary>("NetTcpBinding_IFileTransferLibrary").CreateChannel();
                // FileShare.ReadWrite lets the file open while the logger still holds it for
                // writing.
                using (var fileStream = new FileStream(logFileName, FileMode.Open, FileAccess.Read, FileShare.ReadWrite))
                {
                    service.UploadLogfile(new ResponseFile { Description = "Ticket", OriginalFile = logFileName, FileByteStream = fileStream });
                }
                // Reached only when the upload returned without an exception.
                service.SendNotification("Ticket", Environment.MachineName + " " + logFileName);
                Console.WriteLine("Log sent: " + logFileName);
                return 0;
            }
            catch (Exception ex)
            {
                Console.Error.WriteLine("ErrorReport: " + ex.Message);
                return 1;
            }
        }
    }
}
