// A small replacement of the remote-center socket library (not available). It holds only the
// members the PrjRMonitor .vb files call.
//
// Wire format: one message a line, UTF-8, each line ended by "\n". A message body should not
// itself contain a line break (the far side would see it as two messages).
using System;
using System.Collections.Concurrent;
using System.IO;
using System.Net;
using System.Net.Sockets;
using System.Text;
using System.Threading;

namespace SocketLibrary
{
    /// <summary>One message: the text of one line.</summary>
    public class Message
    {
        public string body;

        public Message(string body)
        {
            this.body = body;
        }

        public string MessageBody
        {
            get { return body; }
            set { body = value; }
        }
    }

    /// <summary>The event data types (nested, as callers import SocketLibrary.SocketBase) and the
    /// MessageReceived event.</summary>
    public class SocketBase
    {
        public class ConnectionEventArgs : EventArgs
        {
        }

        public class MessageEventArgs : EventArgs
        {
            public MessageEventArgs(Message message)
            {
                Message = message;
            }

            public Message Message { get; private set; }
        }

        /// <summary>Raised on the reading thread, once for every line received. An exception a
        /// handler throws is dropped.</summary>
        public event EventHandler<MessageEventArgs> MessageReceived;

        protected void OnMessageReceived(Message message)
        {
            EventHandler<MessageEventArgs> handler = MessageReceived;
            if (handler != null) handler(this, new MessageEventArgs(message));
        }
    }

    /// <summary>
    /// A TCP client. StartClient connects; then one background thread sends what is added to
    /// messageQueue and another reads lines and raises MessageReceived for each.
    /// </summary>
    public class Client : SocketBase
    {
        private static readonly Encoding Utf8 = new UTF8Encoding(false);

        /// <summary>Messages waiting to be sent. Messages added while not connected are sent after
        /// the next StartClient.</summary>
        public readonly BlockingCollection<Message> messageQueue = new BlockingCollection<Message>();

        private readonly object _lock = new object();
        private TcpClient _tcp;
        private CancellationTokenSource _stop;
        private Thread _sender;
        private Thread _reader;

        /// <summary>Connects to address:port. Throws (SocketException) if nothing listens there.
        /// A connection already open is closed first.</summary>
        public void StartClient(IPAddress address, int port)
        {
            if (address == null) throw new ArgumentNullException("address");
            lock (_lock)
            {
                StopClient();
                TcpClient tcp = new TcpClient(address.AddressFamily);
                try
                {
                    tcp.Connect(address, port);
                }
                catch
                {
                    tcp.Close();
                    throw;
                }
                NetworkStream stream = tcp.GetStream();
                CancellationTokenSource stop = new CancellationTokenSource();
                _tcp = tcp;
                _stop = stop;
                _sender = new Thread(() => SendLoop(stream, stop.Token)) { IsBackground = true, Name = "SocketLibrary sender" };
                _reader = new Thread(() => ReadLoop(tcp, stream, stop)) { IsBackground = true, Name = "SocketLibrary reader" };
                _sender.Start();
                _reader.Start();
            }
        }

        /// <summary>Closes the connection and stops both threads. Does nothing if not connected.</summary>
        public void StopClient()
        {
            Thread sender;
            lock (_lock)
            {
                if (_tcp == null) return;
                _stop.Cancel();
                Close(_tcp);
                sender = _sender;
                _tcp = null;
                _stop = null;
                _sender = null;
                _reader = null;
            }
            // The reader is not waited for: it may be blocked in a MessageReceived handler that
            // waits for the thread calling StopClient (Control.Invoke). The closed socket ends it.
            if (sender != Thread.CurrentThread) sender.Join(2000);
        }

        private void SendLoop(NetworkStream stream, CancellationToken token)
        {
            try
            {
                while (true)
                {
                    Message message;
                    if (!messageQueue.TryTake(out message, Timeout.Infinite, token)) return;
                    byte[] bytes = Utf8.GetBytes((message.body ?? string.Empty) + "\n");
                    stream.Write(bytes, 0, bytes.Length);
                    stream.Flush();
                }
            }
            catch (OperationCanceledException) { }
            catch (IOException) { }
            catch (ObjectDisposedException) { }
            catch (SocketException) { }
        }

        private void ReadLoop(TcpClient tcp, NetworkStream stream, CancellationTokenSource stop)
        {
            try
            {
                using (StreamReader reader = new StreamReader(stream, Utf8, false))
                {
                    string line;
                    while (!stop.IsCancellationRequested && (line = reader.ReadLine()) != null)
                    {
                        if (stop.IsCancellationRequested) break;
                        try
                        {
                            OnMessageReceived(new Message(line));
                        }
                        catch (Exception)
                        {
                            // A failing handler must not end the connection, nor (as an unhandled
                            // exception on this background thread) the whole program.
                        }
                    }
                }
            }
            catch (IOException) { }
            catch (ObjectDisposedException) { }
            catch (SocketException) { }
            finally
            {
                // The far side closed (or StopClient did): release the connection and the sender.
                lock (_lock)
                {
                    if (_tcp == tcp)
                    {
                        _stop.Cancel();
                        Close(_tcp);
                        _tcp = null;
                        _stop = null;
                        _sender = null;
                        _reader = null;
                    }
                }
            }
        }

        private static void Close(TcpClient tcp)
        {
            try { tcp.Client.Shutdown(SocketShutdown.Both); } catch (Exception) { }
            tcp.Close();
        }
    }
}
