/*
 * Declares the service contract that Host exposes and calls: one operation queues a message and
 * value tagged with sender and user, and the other returns an IPCMessage list for a given sender
 * and user. IIPCMessageCallback is the interface Host's listener invokes once per fetched message.
 */
using System;
using System.Collections.Generic;
using System.Runtime.Serialization;
using System.ServiceModel;

namespace WCF
{
    [ServiceContract]
    public interface ILorvimexCommunication

    {
        [OperationContract]
        void QueueMessage(String message, String value, String sender, String user);
        
        [OperationContract]
        List<IPCMessage> GetMessages(String sender, String user);
    }

    public interface IIPCMessageCallback
    {
        void IpcCallback(String message, String value, String sender);
    }

    /// <summary>
    /// Data contract for one queued message; its four members match the fields of the client-side
    /// IPCMessage type.
    /// </summary>
    [DataContract]
    public class IPCMessage
    {
        [DataMember]
        public String Message { set; get; }
        [DataMember]
        public String Value { set; get; }
        [DataMember]
        public String Sender { set; get; }
            [DataMember]
        public String User { set; get; }

    }
    
}
