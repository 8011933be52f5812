// Reply message contracts of the file-transfer service (IFileTransferLibrary): the operations answer with an empty message.
namespace FileTransfer
{
    [System.ServiceModel.MessageContractAttribute(IsWrapped = false)]
    public class UploadFileResponse
    {
    }

    [System.ServiceModel.MessageContractAttribute(IsWrapped = false)]
    public class UploadLogfileResponse
    {
    }

    [System.ServiceModel.MessageContractAttribute(IsWrapped = false)]
    public class UploadAdPackResponse
    {
    }

    [System.ServiceModel.MessageContractAttribute(IsWrapped = false)]
    public class SendMailResponse
    {
    }
}
