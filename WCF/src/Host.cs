/*
 * Hosts a service instance on a named pipe and also acts as a client of that service through
 * static state shared by all callers. Start builds and opens the host on a new thread and returns
 * a task that completes once Open returns. CheckSetup creates and opens the shared client once,
 * and gives this process a random GUID Name if none is set. SendMessage queues a message under
 * that Name, and StartListener runs a thread that repeatedly takes a named cross-process mutex,
 * fetches messages for Name and User, and hands each to Callback. StopListener sets a flag the
 * thread reads, then awaits the thread's completion source.
 */
using System;
using System.Collections.Concurrent;
using System.Diagnostics;
using System.ServiceModel;
using System.Threading;
using System.Threading.Tasks;
using WCF.IPCServer;

namespace WCF
{
    public class Host
    {

        public static ServiceHost svh;

        /// <summary>
        /// Created lazily by CheckSetup and set back to null when the listener ends, so the next
        /// CheckSetup opens a new client.
        /// </summary>
        private static IPCServer.LorvimexCommunicationClient _server = null;


        private static Mutex _mut = null;
        /// <summary>
        /// Written by StopListener and read by the listener thread on every pass of its loop.
        /// </summary>
        private static bool _quitting = false;
        private static bool running = false;

        /// <summary>
        /// Replaced by each StartListener call and completed by the listener thread when its loop
        /// exits.
        /// </summary>
        private static TaskCompletionSource<bool> _tcsListenerFinished;

        public static Task<bool> Start(string name, ILorvimexCommunication singletonInstance)
        {
            TaskCompletionSource<bool> tcs = new TaskCompletionSource<bool>();
            Thread t = new Thread(() =>
            {

                 svh = new ServiceHost(singletonInstance);
            
            NetNamedPipeBinding namedPipeBinding = new NetNamedPipeBinding(NetNamedPipeSecurityMode.None);

                string baseAdresse = "net.pipe://localhost/" + name + "/";
                svh.AddServiceEndpoint(typeof(ILorvimexCommunication), namedPipeBinding, baseAdresse);

                // add meta data behaviors.
                var metaDataBehavior = svh.Description.Behaviors.Find<System.ServiceModel.Description.ServiceMetadataBehavior>();
                if (metaDataBehavior == null)
                {
                    metaDataBehavior = new System.ServiceModel.Description.ServiceMetadataBehavior();
                }
                metaDataBehavior.MetadataExporter.PolicyVersion = System.ServiceModel.Description.PolicyVersion.Policy15;
                svh.Description.Behaviors.Add(metaDataBehavior);

                svh.AddServiceEndpoint("IMetadataExchange", System.ServiceModel.Description.MetadataExchangeBindings.CreateMexNamedPipeBinding(), baseAdresse + "mex");
                // The host is built from a ready-made instance, and WCF only accepts that when the
                // instance mode is Single.
                svh.Description.Behaviors.Find<ServiceBehaviorAttribute>().InstanceContextMode = InstanceContextMode.Single;

                // make sure there's no timeouts (we might have debugging scenarios)
                namedPipeBinding.ReceiveTimeout = TimeSpan.MaxValue;
                namedPipeBinding.SendTimeout = TimeSpan.MaxValue;

                // go
                svh.Open();

                Trace.WriteLine(String.Format("Service mounted at {0}", baseAdresse));
                Trace.WriteLine("Press ctrl+c to exit");

                tcs.SetResult(true);
            });
            t.Start();
            return tcs.Task;

        }

        /// <summary>
        /// Used as the sender when queueing and when fetching, so a process only fetches with the
        /// identity it sends under.
        /// </summary>
        public static string Name { set; get; }

        public static string User { set; get; } = null;

        public static IIPCMessageCallback Callback { set; get; } = null;


        private static void CheckSetup()
        {
            if (_server == null)
            {
                _server = new IPCServer.LorvimexCommunicationClient();
                _server.Open();
                while (!_server.State.Equals(System.ServiceModel.CommunicationState.Opened)) ;
                Trace.WriteLine(_server.State);
            }
            if (String.IsNullOrEmpty(Name))
            {

                Name = Guid.NewGuid().ToString();
            }
        }

            public static void SendMessage(String message, String value)
            {
                CheckSetup();
                _server.QueueMessage(message, value, Name, User);

            }


            public static void StartListener()
            {
                _quitting = false;
                CheckSetup();
                _tcsListenerFinished = new TaskCompletionSource<bool>();
                Thread t = new Thread(() =>
                {
                    running = true;
                    // OpenExisting does not create the mutex; it has to exist already under that
                    // global name, or an exception is thrown.
                    _mut = Mutex.OpenExisting(@"Global\LorvimexService");
                    while (true)
                    {
                        try
                        {


                            // Waits at most 1000 ms; on a timeout the fetch is skipped but the
                            // quit flag is still checked, so a stop request is seen within about a
                            // second.
                            if (_mut.WaitOne(1000))
                            {
                                try
                                {
                                    foreach (var message in _server.GetMessages(Name, User))
                                    {
                                        Callback?.IpcCallback(message.Message, message.Value, message.Sender);
                                    }
                                }
                                finally
                                {
                                    // Runs in finally so the mutex is released even if the
                                    // callback throws.
                                    _mut.ReleaseMutex();
                                }
                            }

                            if (_quitting)
                            {
                                _mut.Close();
                                _mut.Dispose();
                                _server = null;
                                break;
                                //Close the Mutex and end the Loop
                            }

                        }
                        catch (AbandonedMutexException) {
                            // Thrown when another holder ended without releasing the mutex; the
                            // listener then cleans up and marks itself not running without waiting
                            // for StopListener.
                            _mut.Close();
                            _mut.Dispose();
                            running = false;
                            _server = null;
                            break;
                        }
                    }
                    _tcsListenerFinished.SetResult(true);
                });

                t.Start();
            }

            /// <summary>
            /// Returns false at once if no listener is running; otherwise it asks the thread to
            /// stop, waits for its loop to finish, and returns true.
            /// </summary>
            public static async Task<bool> StopListener()
            {
                if (running)
                {
                _quitting = true;

                await _tcsListenerFinished.Task;
                running = false;
                return true;
                }
             return false;
            }
        }
    }
