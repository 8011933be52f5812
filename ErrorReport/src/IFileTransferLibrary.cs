namespace ErrorReport.serviceTcp {
    
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")]
    [System.ServiceModel.ServiceContractAttribute(ConfigurationName="serviceTcp.IFileTransferLibrary")]
    public interface IFileTransferLibrary {
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/IFileTransferLibrary/UploadFile", ReplyAction="http://tempuri.org/IFileTransferLibrary/UploadFileResponse")]
        UploadFileResponse UploadFile(ResponseFile request);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/IFileTransferLibrary/UploadLogfile", ReplyAction="http://tempuri.org/IFileTransferLibrary/UploadLogfileResponse")]
        UploadLogfileResponse UploadLogfile(ResponseFile request);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/IFileTransferLibrary/UploadAdPack", ReplyAction="http://tempuri.org/IFileTransferLibrary/UploadAdPackResponse")]
        UploadAdPackResponse UploadAdPack(ResponseFile request);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/IFileTransferLibrary/SendMail", ReplyAction="http://tempuri.org/IFileTransferLibrary/SendMailResponse")]
        SendMailResponse SendMail(EmailFile request);
        
        [System.ServiceModel.OperationContractAttribute(Action="http://tempuri.org/IFileTransferLibrary/SendNotification", ReplyAction="http://tempuri.org/IFileTransferLibrary/SendNotificationResponse")]
        void SendNotification(string Title, string Body);
    }
}
