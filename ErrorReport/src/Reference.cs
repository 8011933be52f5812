// The message contracts of the file-transfer service reference (the shapes Engine's FileTransfer client sends).
namespace ErrorReport.serviceTcp {
    
    
    /// <summary>
    /// Wrapped in a ResponseFile element in the tempuri namespace: the string fields travel as SOAP
    /// headers and the stream as the only body member, the layout WCF needs for a streamed message
    /// body.
    /// </summary>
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
        
        /// <summary>
        /// Because the headers come first, every header field has to be set before the call; the
        /// stream is then read as the message body.
        /// </summary>
        [System.ServiceModel.MessageBodyMemberAttribute(Namespace="http://tempuri.org/", Order=0)]
        public System.IO.Stream FileByteStream;
    }
    
    /// <summary>
    /// EmailFile uses the same layout as ResponseFile: mail fields as headers, one stream as the
    /// body.
    /// </summary>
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
    }
    
    /// <summary>
    /// The four reply contracts are unwrapped and have no members, so each reply body is empty and
    /// only shows that the call completed without a fault.
    /// </summary>
    [System.ServiceModel.MessageContractAttribute(IsWrapped=false)]
    public class UploadFileResponse {
    }
    
    [System.ServiceModel.MessageContractAttribute(IsWrapped=false)]
    public class UploadLogfileResponse {
    }
    
    [System.ServiceModel.MessageContractAttribute(IsWrapped=false)]
    public class UploadAdPackResponse {
    }
    
    [System.ServiceModel.MessageContractAttribute(IsWrapped=false)]
    public class SendMailResponse {
    }
}
