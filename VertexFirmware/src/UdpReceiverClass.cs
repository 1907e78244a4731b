/*
 * Listens for UDP datagrams, broadcasts included, on nListenPort and passes each payload longer
 * than ten bytes to DataReceived subscribers. A caller sets the port, subscribes, then runs
 * UdpIdleReceive, which blocks in its loop until done is true and one more datagram arrives. Each
 * datagram is also stored as two strings and two byte arrays in public fields, which are replaced
 * on every receive.
 */
using System;
using System.Net;
using System.Net.Sockets;

namespace VertexFirmware
{
    public class UdpFirmwareReceiverClass
    {
        public delegate void DataReceivedEventHandler(byte[] data);



        public bool done;
        public string receivedMessage;
        public string receivedMessageAscii;
        public bool bPause;
        public byte[] receviedMessageBytes;
        public byte[] receviedMessageBytesOnly;
        public int nListenPort;
        public bool sending;
        private DataReceivedEventHandler DataReceivedEvent;

        public UdpFirmwareReceiverClass()
        {
            bPause = false;
            // nListenPort is the program's boxPort, set by the program where it creates the receiver.
            sending = false;
        }

        public event DataReceivedEventHandler DataReceived
        {
            // Adds the handler to a copy of the delegate and publishes it with CompareExchange,
            // retrying if another thread changed the field meanwhile, so two threads subscribing
            // at once do not lose a handler.
            add
            {
             DataReceivedEventHandler DataReceivedEventCurrent = DataReceivedEvent;
             DataReceivedEventHandler DataReceivedEventTemp;
             do {
                DataReceivedEventTemp = DataReceivedEventCurrent;
                var DataReceivedEventNew = (DataReceivedEventHandler)Delegate.Combine(DataReceivedEventTemp, value);
                DataReceivedEventCurrent = System.Threading.Interlocked.CompareExchange(ref DataReceivedEvent, DataReceivedEventNew, DataReceivedEventTemp);
                } while (DataReceivedEventCurrent != DataReceivedEventTemp);
            }

            // Uses the same retry loop as add, with Delegate.Remove in place of Combine.
            remove
            {
                DataReceivedEventHandler DataReceivedEventCurrent = DataReceivedEvent;
                DataReceivedEventHandler DataReceivedEventTemp;
                do {
                   DataReceivedEventTemp = DataReceivedEventCurrent;
                   var DataReceivedEventNew = (DataReceivedEventHandler)Delegate.Remove(DataReceivedEventTemp, value);
                   DataReceivedEventCurrent = System.Threading.Interlocked.CompareExchange(ref DataReceivedEvent, DataReceivedEventNew, DataReceivedEventTemp);
                } while (DataReceivedEventCurrent != DataReceivedEventTemp);
            }
        }

        public void UdpIdleReceive()
        {
            done = false;
            int nMargin = 10;
            var socket = new Socket(AddressFamily.InterNetwork, SocketType.Dgram, ProtocolType.Udp);
            var listenEndPoint = new IPEndPoint(IPAddress.Any, nListenPort);
            // ReuseAddress lets other sockets bind the same port while this one listens.
            socket.SetSocketOption(SocketOptionLevel.Socket, SocketOptionName.ReuseAddress, true);
            socket.EnableBroadcast = true;
            socket.Bind(listenEndPoint);
            receivedMessage = " ";
            receivedMessageAscii = " ";

            while (!done) 
             {
                int intReceivedLength;
                // ReceiveFrom writes the sender's address into this variable, and it is then
                // stored back into listenEndPoint. After the first datagram, listenEndPoint
                // therefore holds the last sender rather than the local address, which has no
                // effect because the socket is already bound.
                EndPoint tempRemoteEP = (EndPoint)listenEndPoint;
                byte[] tempMem = new byte[8101];
                {
                    // Reads at most 2000 bytes into the larger buffer and blocks until a datagram
                    // arrives. The done flag is only checked after a receive returns.
                    // A datagram too large for the 2000-byte read is skipped.
                    try
                    {
                        intReceivedLength = socket.ReceiveFrom(tempMem, 0, 2000, 0, ref tempRemoteEP);
                    }
                    catch (SocketException ex)
                    {
                        if (ex.SocketErrorCode != SocketError.MessageSize)
                            throw;
                        continue;
                    }
                    listenEndPoint = (IPEndPoint)tempRemoteEP;
                    try
                    {
                        // Code page 28591 is ISO-8859-1, so each byte becomes exactly one char.
                        // The ASCII decoding on the next line turns bytes above 127 into '?'.
                        receivedMessage = System.Text.Encoding.GetEncoding(28591).GetString(tempMem, 0, intReceivedLength);
                        receivedMessageAscii = System.Text.Encoding.ASCII.GetString(tempMem, 0, intReceivedLength);
                        // This holds the whole 8101-byte buffer, unused tail included. A new
                        // buffer is allocated on each pass, so an array handed out earlier is not
                        // overwritten.
                        receviedMessageBytes = tempMem;
                        // The copy is one byte longer than the payload. A 12-byte datagram gives a
                        // 13-byte array whose index 12 stays zero.
                        byte[] tempMem2 = new byte[intReceivedLength + 1];
                        for (int i = 0; i <= intReceivedLength - 1; i++)
                            tempMem2[i] = tempMem[i];
                        receviedMessageBytesOnly = tempMem2;
                    }
                    catch (Exception)
                    {
                        Microsoft.VisualBasic.Interaction.MsgBox("Could not reveive data.", Microsoft.VisualBasic.MsgBoxStyle.OkCancel, "Error");
                    }
                   
                }
                // Only datagrams of 11 bytes or more raise the event, so a 10-byte datagram is
                // stored in the fields but not reported.
                if (intReceivedLength > nMargin)
                    DataReceivedEvent?.Invoke(receviedMessageBytesOnly);
            }
        }
    }
}
