namespace FileTransfer {
    using System.Diagnostics;
    using System.ServiceModel;
    using System;
    
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(WrapperName="ResponseFile", WrapperNamespace="http://tempuri.org/", IsWrapped=true)]
    public class ResponseFile {
        
        [System.ServiceModel.MessageHeaderAttribute(Namespace="http://tempuri.org/")]
        public string Description;
        
        [System.ServiceModel.MessageHeaderAttribute(Namespace="http://tempuri.org/")]
        public string Email;
        
        [System.ServiceModel.MessageHeaderAttribute(Namespace="http://tempuri.org/")]
        public string License;
        
        [System.ServiceModel.MessageHeaderAttribute(Namespace="http://tempuri.org/")]
        public string OriginalFile;
        
        [System.ServiceModel.MessageHeaderAttribute(Namespace="http://tempuri.org/")]
        public string Version;
        
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="http://tempuri.org/", Order=0)]
        public System.IO.Stream FileByteStream;
        
        public ResponseFile() {
        }
        
        public ResponseFile(string Description, string Email, string License, string OriginalFile, string Version, System.IO.Stream FileByteStream) {
            this.Description = Description;
            this.Email = Email;
            this.License = License;
            this.OriginalFile = OriginalFile;
            this.Version = Version;
            this.FileByteStream = FileByteStream;
        }
    }
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
    [System.ServiceModel.MessageContractAttribute(WrapperName="EmailFile", WrapperNamespace="http://tempuri.org/", IsWrapped=true)]
    public class EmailFile {
        
        [System.ServiceModel.MessageHeaderAttribute(Namespace="http://tempuri.org/")]
        public string Body;
        
        [System.ServiceModel.MessageHeaderAttribute(Namespace="http://tempuri.org/")]
        public string DisplayName;
        
        [System.ServiceModel.MessageHeaderAttribute(Namespace="http://tempuri.org/")]
        public string Subject;
        
        [System.ServiceModel.MessageHeaderAttribute(Namespace="http://tempuri.org/")]
        public string ToEmail;
        
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="http://tempuri.org/", Order=0)]
        public System.IO.Stream FileByteStream;
        
        public EmailFile() {
        }
        
        public EmailFile(string Body, string DisplayName, string Subject, string ToEmail, System.IO.Stream FileByteStream) {
            this.Body = Body;
            this.DisplayName = DisplayName;
            this.Subject = Subject;
            this.ToEmail = ToEmail;
            this.FileByteStream = FileByteStream;
        }
    }


    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]    
    public class FileTransferLibraryClient : System.ServiceModel.ClientBase<FileTransfer.IFileTransferLibrary>, FileTransfer.IFileTransferLibrary {
        
        public FileTransferLibraryClient() {
        }
        
        public FileTransferLibraryClient(string endpointConfigurationName) : 
                base(endpointConfigurationName) {
        }
        
        public FileTransferLibraryClient(string endpointConfigurationName, string remoteAddress) : 
                base(endpointConfigurationName, remoteAddress) {
        }
        
        public FileTransferLibraryClient(string endpointConfigurationName, System.ServiceModel.EndpointAddress remoteAddress) : 
                base(endpointConfigurationName, remoteAddress) {
        }
        
        public FileTransferLibraryClient(System.ServiceModel.Channels.Binding binding, System.ServiceModel.EndpointAddress remoteAddress) : 
                base(binding, remoteAddress) {
        }

        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        FileTransfer.UploadFileResponse FileTransfer.IFileTransferLibrary.UploadFile(FileTransfer.ResponseFile request) {
            return base.Channel.UploadFile(request);
        }
        
        public void UploadFile(string Description, string Email, string License, string OriginalFile, string Version, System.IO.Stream FileByteStream) {
            FileTransfer.ResponseFile inValue = new FileTransfer.ResponseFile();
            inValue.Description = Description;
            inValue.Email = Email;
            inValue.License = License;
            inValue.OriginalFile = OriginalFile;
            inValue.Version = Version;
            inValue.FileByteStream = FileByteStream;
            FileTransfer.UploadFileResponse retVal = ((FileTransfer.IFileTransferLibrary)(this)).UploadFile(inValue);
        }

        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        System.Threading.Tasks.Task<FileTransfer.UploadFileResponse> FileTransfer.IFileTransferLibrary.UploadFileAsync(FileTransfer.ResponseFile request) {
            return base.Channel.UploadFileAsync(request);
        }
        
        public System.Threading.Tasks.Task<FileTransfer.UploadFileResponse> UploadFileAsync(string Description, string Email, string License, string OriginalFile, string Version, System.IO.Stream FileByteStream) {
            FileTransfer.ResponseFile inValue = new FileTransfer.ResponseFile();
            inValue.Description = Description;
            inValue.Email = Email;
            inValue.License = License;
            inValue.OriginalFile = OriginalFile;
            inValue.Version = Version;
            inValue.FileByteStream = FileByteStream;
            return ((FileTransfer.IFileTransferLibrary)(this)).UploadFileAsync(inValue);
        }
        
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        FileTransfer.UploadLogfileResponse FileTransfer.IFileTransferLibrary.UploadLogfile(FileTransfer.ResponseFile request) {
            return base.Channel.UploadLogfile(request);
        }
        
        public void UploadLogfile(string Description, string Email, string License, string OriginalFile, string Version, System.IO.Stream FileByteStream) {
            FileTransfer.ResponseFile inValue = new FileTransfer.ResponseFile();
            inValue.Description = Description;
            inValue.Email = Email;
            inValue.License = License;
            inValue.OriginalFile = OriginalFile;
            inValue.Version = Version;
            inValue.FileByteStream = FileByteStream;
            FileTransfer.UploadLogfileResponse retVal = ((FileTransfer.IFileTransferLibrary)(this)).UploadLogfile(inValue);
        }
        
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        System.Threading.Tasks.Task<FileTransfer.UploadLogfileResponse> FileTransfer.IFileTransferLibrary.UploadLogfileAsync(FileTransfer.ResponseFile request) {
            return base.Channel.UploadLogfileAsync(request);
        }
        
        public System.Threading.Tasks.Task<FileTransfer.UploadLogfileResponse> UploadLogfileAsync(string Description, string Email, string License, string OriginalFile, string Version, System.IO.Stream FileByteStream) {
            FileTransfer.ResponseFile inValue = new FileTransfer.ResponseFile();
            inValue.Description = Description;
            inValue.Email = Email;
            inValue.License = License;
            inValue.OriginalFile = OriginalFile;
            inValue.Version = Version;
            inValue.FileByteStream = FileByteStream;
            return ((FileTransfer.IFileTransferLibrary)(this)).UploadLogfileAsync(inValue);
        }
        
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        FileTransfer.UploadAdPackResponse FileTransfer.IFileTransferLibrary.UploadAdPack(FileTransfer.ResponseFile request) {
            return base.Channel.UploadAdPack(request);
        }
        
        public void UploadAdPack(string Description, string Email, string License, string OriginalFile, string Version, System.IO.Stream FileByteStream) {
            FileTransfer.ResponseFile inValue = new FileTransfer.ResponseFile();
            inValue.Description = Description;
            inValue.Email = Email;
            inValue.License = License;
            inValue.OriginalFile = OriginalFile;
            inValue.Version = Version;
            inValue.FileByteStream = FileByteStream;
            FileTransfer.UploadAdPackResponse retVal = ((FileTransfer.IFileTransferLibrary)(this)).UploadAdPack(inValue);
        }
        
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        System.Threading.Tasks.Task<FileTransfer.UploadAdPackResponse> FileTransfer.IFileTransferLibrary.UploadAdPackAsync(FileTransfer.ResponseFile request) {
            return base.Channel.UploadAdPackAsync(request);
        }
        
        public System.Threading.Tasks.Task<FileTransfer.UploadAdPackResponse> UploadAdPackAsync(string Description, string Email, string License, string OriginalFile, string Version, System.IO.Stream FileByteStream) {
            FileTransfer.ResponseFile inValue = new FileTransfer.ResponseFile();
            inValue.Description = Description;
            inValue.Email = Email;
            inValue.License = License;
            inValue.OriginalFile = OriginalFile;
            inValue.Version = Version;
            inValue.FileByteStream = FileByteStream;
            return ((FileTransfer.IFileTransferLibrary)(this)).UploadAdPackAsync(inValue);
        }
        
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        FileTransfer.SendMailResponse FileTransfer.IFileTransferLibrary.SendMail(FileTransfer.EmailFile request) {
            return base.Channel.SendMail(request);
        }
        
        public void SendMail(string Body, string DisplayName, string Subject, string ToEmail, System.IO.Stream FileByteStream) {
            FileTransfer.EmailFile inValue = new FileTransfer.EmailFile();
            inValue.Body = Body;
            inValue.DisplayName = DisplayName;
            inValue.Subject = Subject;
            inValue.ToEmail = ToEmail;
            inValue.FileByteStream = FileByteStream;
            FileTransfer.SendMailResponse retVal = ((FileTransfer.IFileTransferLibrary)(this)).SendMail(inValue);
        }
        
        [System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)]
        System.Threading.Tasks.Task<FileTransfer.SendMailResponse> FileTransfer.IFileTransferLibrary.SendMailAsync(FileTransfer.EmailFile request) {
            return base.Channel.SendMailAsync(request);
        }
        
        public System.Threading.Tasks.Task<FileTransfer.SendMailResponse> SendMailAsync(string Body, string DisplayName, string Subject, string ToEmail, System.IO.Stream FileByteStream) {
            FileTransfer.EmailFile inValue = new FileTransfer.EmailFile();
            inValue.Body = Body;
            inValue.DisplayName = DisplayName;
            inValue.Subject = Subject;
            inValue.ToEmail = ToEmail;
            inValue.FileByteStream = FileByteStream;
            return ((FileTransfer.IFileTransferLibrary)(this)).SendMailAsync(inValue);
        }
        
        public void SendNotification(string Title, string Body) {
            base.Channel.SendNotification(Title, Body);
        }
        
        public System.Threading.Tasks.Task SendNotificationAsync(string Title, string Body) {
            return base.Channel.SendNotificationAsync(Title, Body);
        }
    }
}
