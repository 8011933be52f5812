/*
 * Hosts the file transfer stub where a test needs it and checks what the mail, ad pack, log and
 * ticket senders leave in its folder. StartService binds the stub to the endpoint the clients use
 * and has it write each received item into _folder as a "-kind.txt" header file, with any payload
 * next to it as a ".dat" file; Received finds the header files by their suffix. xUnit creates and
 * disposes an instance for every test, so each test gets its own folder and Dispose closes any
 * host that was started. Tests that never start the service check how the senders behave when
 * nothing is listening.
 */
using System;
using System.Collections.Generic;
using System.Data.SQLite;
using System.Diagnostics;
using System.IO;
using System.Linq;
using System.ServiceModel;
using System.Threading;
using System.Threading.Tasks;
using Engine;
using Engine.Database;
using ErrorReport;
using ObjectSerializer = Engine.ObjectSerializer;
using PluginFrameWork.Ads;
using Xunit;

namespace CsTests
{
    // Log, ad pack, mail and ticket jobs against stubs/FileTransferService, hosted in the test on the
    // endpoint of app.config (net.tcp://127.0.0.1:8731); a test that leaves it unstarted is "service stopped".
    public class FileTransferTests : IDisposable
    {
        /// <summary>
        /// The folder name is new for each test instance, so files left by another test never show
        /// up in Received.
        /// </summary>
        private readonly string _folder = Path.Combine(Path.GetTempPath(), "ft-" + Guid.NewGuid().ToString("N"));
        private ServiceHost _host;

        private void StartService() => _host = FileTransferService.FileTransferService.Start("net.tcp://127.0.0.1:8731/FileTransfer", _folder);

        /// <summary>
        /// The null check covers tests that never started a host.
        /// </summary>
        public void Dispose() => _host?.Close();

        /// <summary>
        /// If the service never ran, the folder may not exist, and an empty array is returned
        /// instead of letting GetFiles throw.
        /// </summary>
        private string[] Received(string kind) => Directory.Exists(_folder) ? Directory.GetFiles(_folder, "*-" + kind + ".txt") : new string[0];

        [Fact]
        public void CrashReportMailArrives()
        {
            StartService();
            // An empty last argument sends the mail without an attachment; the stub writes the
            // header lines joined by "\n".
            Common.SendEmail("Lorvimex Errors", "crash.reports@example.com", "Lorvimex (With comment)", "PC 1.0.0\r\nIt crashed", "");

            var mail = File.ReadAllText(Received("mail").Single());
            Assert.Contains("To: crash.reports@example.com\nFrom: Lorvimex Errors\nSubject: Lorvimex (With comment)", mail);
            Assert.EndsWith("PC 1.0.0\r\nIt crashed", mail);

            var attachment = Path.GetTempFileName();
            File.WriteAllText(attachment, "report");
            Common.SendEmail("Lorvimex", "me@example.com", "Rapport", "body", attachment);
            // Both mails are now in the folder, so the second one is picked out by its subject.
            var sent = Received("mail").Single(f => File.ReadAllText(f).Contains("Rapport"));
            // The attachment is stored as the .dat file that sits next to the mail's header file.
            Assert.Equal("report", File.ReadAllText(Path.ChangeExtension(sent, ".dat")));
        }

        [Fact]
        public void MailWithServiceStoppedIsDropped()
        {
            Common.SendEmail("Lorvimex Errors", "crash.reports@example.com", "Lorvimex", "body", "");
            // With no host listening, SendEmail must return without throwing and nothing is
            // received.
            Assert.Empty(Received("mail"));
        }

        [Fact]
        public async Task AdPackUploadsWithProgressEvents()
        {
            StartService();
            var pack = Path.GetTempFileName();
            await ObjectSerializer.PackAds(new List<Template> { new Template { Title = "Bike" } }, pack, CancellationToken.None);
            var positions = new List<long>();
            // ProgressStream raises BytesRead with the stream position as data is read, so the
            // last position equals the file length only if the whole pack was sent.
            using (var stream = new ProgressStream(File.OpenRead(pack)))
            {
                stream.BytesRead += (s, e) => positions.Add(e.StreamPosition);
                ObjectSerializer.UploadStuff(stream);
            }

            Assert.Equal(new FileInfo(pack).Length, positions.Last());
            var headers = Received("adpack").Single();
            // The header gives the upload the name adpack.zip, whatever the temp file was called.
            Assert.Contains("OriginalFile: adpack.zip", File.ReadAllText(headers));
            Assert.Equal(File.ReadAllBytes(pack), File.ReadAllBytes(Path.ChangeExtension(headers, ".dat")));
        }

        [Fact]
        public void AdPackWithServiceStoppedThrows()
        {
            // With no host, UploadStuff throws instead of dropping the upload the way mail is
            // dropped.
            Assert.ThrowsAny<Exception>(() => ObjectSerializer.UploadStuff(new MemoryStream(new byte[] { 1 })));
        }

        // UploadLogFile and UploadAdPack put the stored licence's name in the request: with no licence
        // (none is made) they stop on it before anything is sent.
        [Fact]
        public void LogAndAdPackWithoutLicenceSendNothing()
        {
            StartService();
            var db = Path.Combine(Path.GetTempPath(), "ft-" + Guid.NewGuid().ToString("N") + ".db");
            using (var c = new SQLiteConnection("data source=" + db))
            {
                c.Open();
                using (var cmd = c.CreateCommand())
                {
                    cmd.CommandText = File.ReadAllText(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "lorvimex.sql"));
                    cmd.ExecuteNonQuery();
                }
            }
            DatabaseController.SetConnectionString("data source=" + db, Factory.DatabaseType.Sqlite);
            NLog.LogManager.GetCurrentClassLogger().Info("a line for the log file");

            Assert.Throws<NullReferenceException>(() => Common.UploadLogFile("LogFile"));
            Assert.Throws<NullReferenceException>(() => ObjectSerializer.UploadAdPack(db, "report"));
            Assert.Empty(Directory.GetFiles(_folder));
        }

        // ErrorReport.exe as iReportTicket starts it: the log (NLog "logfile", here under a temp data folder) and a notification.
        private int RunErrorReport()
        {
            var data = _folder + "-data";
            // Setting XDG_DATA_HOME moves the per-user data folder of the child process here, so
            // the log is read from the folder written below.
            Directory.CreateDirectory(Path.Combine(data, "Caltetor/Lorvimex/Logs"));
            File.WriteAllText(Path.Combine(data, "Caltetor/Lorvimex/Logs/lorvimex.log"), "a log line");
            // UseShellExecute must be false for EnvironmentVariables to apply to the started
            // process.
            var start = new ProcessStartInfo(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "ErrorReport.exe")) { UseShellExecute = false };
            start.EnvironmentVariables["XDG_DATA_HOME"] = data;
            using (var process = Process.Start(start))
            {
                process.WaitForExit();
                return process.ExitCode;
            }
        }

        [Fact]
        public void TicketSendsLogAndNotification()
        {
            StartService();
            // An exit code of 0 means the ticket was sent; the same run fails with exit code 1
            // when no service is listening.
            Assert.Equal(0, RunErrorReport());
            Assert.Equal("a log line", File.ReadAllText(Path.ChangeExtension(Received("log").Single(), ".dat")));
            Assert.Contains("Title: Ticket", File.ReadAllText(Received("notification").Single()));
        }

        [Fact]
        public void TicketWithServiceStoppedFails()
        {
            Assert.Equal(1, RunErrorReport());
        }
    }
}
