using System;
using System.CodeDom.Compiler;
using System.ServiceModel;

namespace FileTransfer {
[GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
[ServiceContractAttribute(ConfigurationName="IFileTransferLibrary")]
public interface IFileTransferLibrary
{
    [OperationContractAttribute(Action="http://tempuri.org/IFileTransferLibrary/UploadFile", ReplyAction="http://tempuri.org/IFileTransferLibrary/UploadFileResponse")]
    UploadFileResponse UploadFile(ResponseFile request);
    
    [OperationContractAttribute(Action="http://tempuri.org/IFileTransferLibrary/UploadFile", ReplyAction="http://tempuri.org/IFileTransferLibrary/UploadFileResponse")]
    System.Threading.Tasks.Task<UploadFileResponse> UploadFileAsync(ResponseFile request);

    [OperationContractAttribute(Action="http://tempuri.org/IFileTransferLibrary/UploadLogfile", ReplyAction="http://tempuri.org/IFileTransferLibrary/UploadLogfileResponse")]
    UploadLogfileResponse UploadLogfile(ResponseFile request);
    
    [OperationContractAttribute(Action="http://tempuri.org/IFileTransferLibrary/UploadLogfile", ReplyAction="http://tempuri.org/IFileTransferLibrary/UploadLogfileResponse")]
    System.Threading.Tasks.Task<UploadLogfileResponse> UploadLogfileAsync(ResponseFile request);

    [OperationContractAttribute(Action="http://tempuri.org/IFileTransferLibrary/UploadAdPack", ReplyAction="http://tempuri.org/IFileTransferLibrary/UploadAdPackResponse")]
    UploadAdPackResponse UploadAdPack(ResponseFile request);
    
    [OperationContractAttribute(Action="http://tempuri.org/IFileTransferLibrary/UploadAdPack", ReplyAction="http://tempuri.org/IFileTransferLibrary/UploadAdPackResponse")]
    System.Threading.Tasks.Task<UploadAdPackResponse> UploadAdPackAsync(ResponseFile request);

    [OperationContractAttribute(Action="http://tempuri.org/IFileTransferLibrary/SendMail", ReplyAction="http://tempuri.org/IFileTransferLibrary/SendMailResponse")]
    SendMailResponse SendMail(EmailFile request);
    
    [OperationContractAttribute(Action="http://tempuri.org/IFileTransferLibrary/SendMail", ReplyAction="http://tempuri.org/IFileTransferLibrary/SendMailResponse")]
    System.Threading.Tasks.Task<SendMailResponse> SendMailAsync(EmailFile request);

    [OperationContractAttribute(Action="http://tempuri.org/IFileTransferLibrary/SendNotification", ReplyAction="http://tempuri.org/IFileTransferLibrary/SendNotificationResponse")]
    void SendNotification(string Title, string Body);
    
    [OperationContractAttribute(Action="http://tempuri.org/IFileTransferLibrary/SendNotification", ReplyAction="http://tempuri.org/IFileTransferLibrary/SendNotificationResponse")]
    System.Threading.Tasks.Task SendNotificationAsync(string Title, string Body);
}
}
