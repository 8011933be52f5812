using System;
using System.Collections.Generic;
using System.Linq;
using System.ServiceModel;

namespace WCF
{
    /// <summary>
    /// The one service instance Host.Start serves: keeps every queued message and hands each reader
    /// (sender name) the messages of its user that others sent since it last asked.
    /// </summary>
    [ServiceBehavior(InstanceContextMode = InstanceContextMode.Single, ConcurrencyMode = ConcurrencyMode.Single)]
    public class LorvimexCommunication : ILorvimexCommunication
    {
        private readonly List<IPCMessage> _messages = new List<IPCMessage>();
        private readonly Dictionary<string, int> _read = new Dictionary<string, int>();

        public void QueueMessage(String message, String value, String sender, String user)
        {
            _messages.Add(new IPCMessage { Message = message, Value = value, Sender = sender, User = user });
        }

        public List<IPCMessage> GetMessages(String sender, String user)
        {
            _read.TryGetValue(sender ?? "", out var from);
            _read[sender ?? ""] = _messages.Count;
            return _messages.Skip(from).Where(m => m.Sender != sender && m.User == user).ToList();
        }
    }
}
