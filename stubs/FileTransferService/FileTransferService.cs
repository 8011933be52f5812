// Small working replacement for the file-transfer service (the real one can't be had): hosts the
// IFileTransferLibrary contract over net.tcp on this machine and stores each upload, mail and
// notification it receives in a folder (<name>.txt with the headers, <name>.dat with the stream).
using System;
using System.IO;
using System.ServiceModel;
using System.ServiceModel.Channels;
using System.Threading;
using ErrorReport.serviceTcp;

namespace FileTransferService
{
    [ServiceBehavior(InstanceContextMode = InstanceContextMode.Single, ConcurrencyMode = ConcurrencyMode.Multiple)]
    public class FileTransferService : IFileTransferLibrary
    {
        private int _count;

        public string Folder { get; }

        public FileTransferService(string folder)
        {
            Folder = Path.GetFullPath(folder);
            Directory.CreateDirectory(Folder);
        }

        public UploadFileResponse UploadFile(ResponseFile request)
        {
            Store("file", request);
            return new UploadFileResponse();
        }

        public UploadLogfileResponse UploadLogfile(ResponseFile request)
        {
            Store("log", request);
            return new UploadLogfileResponse();
        }

        public UploadAdPackResponse UploadAdPack(ResponseFile request)
        {
            Store("adpack", request);
            return new UploadAdPackResponse();
        }

        public SendMailResponse SendMail(EmailFile request)
        {
            Save("mail", $"To: {request.ToEmail}\nFrom: {request.DisplayName}\nSubject: {request.Subject}\n\n{request.Body}", request.FileByteStream);
            return new SendMailResponse();
        }

        public void SendNotification(string Title, string Body)
        {
            Save("notification", $"Title: {Title}\n\n{Body}", null);
        }

        private void Store(string kind, ResponseFile request)
        {
            Save(kind, $"Description: {request.Description}\nEmail: {request.Email}\nLicense: {request.License}\nOriginalFile: {request.OriginalFile}\nVersion: {request.Version}", request.FileByteStream);
        }

        private void Save(string kind, string headers, Stream data)
        {
            string name = Path.Combine(Folder, $"{DateTime.Now:yyyyMMdd-HHmmss}-{Interlocked.Increment(ref _count)}-{kind}");
            if (data != null)
            {
                using (var file = File.Create(name + ".dat")) data.CopyTo(file);
            }
            File.WriteAllText(name + ".txt", headers);
            Console.WriteLine("Received " + name + ".txt");
        }

        /// <summary>Opens the service at address (net.tcp://127.0.0.1:port/...), storing into folder.</summary>
        public static ServiceHost Start(string address, string folder)
        {
            // net.tcp as netTcpBinding without security: Mono's NetTcpBinding leaves a TransactionScope open on the opening thread.
            var encoding = new BinaryMessageEncodingBindingElement();
            encoding.ReaderQuotas.MaxStringContentLength = encoding.ReaderQuotas.MaxArrayLength = 20000000;
            var binding = new CustomBinding(encoding, new TcpTransportBindingElement { MaxReceivedMessageSize = 20000000 });
            var host = new ServiceHost(new FileTransferService(folder));
            host.AddServiceEndpoint(typeof(IFileTransferLibrary), binding, address);
            host.Open();
            return host;
        }

        static void Main(string[] args)
        {
            string address = args.Length > 0 ? args[0] : "net.tcp://127.0.0.1:8731/FileTransfer";
            string folder = args.Length > 1 ? args[1] : "received";
            Start(address, folder);
            Console.WriteLine($"File-transfer service at {address}, storing into {Path.GetFullPath(folder)}");
            Thread.Sleep(Timeout.Infinite);
        }
    }
}
