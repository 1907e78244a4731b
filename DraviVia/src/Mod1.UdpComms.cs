/*
 * Handles UDP messaging with a networked unit, plus a saved list of named units and several status
 * and dialog helpers. udpConnect creates the shared myUdpClient, the udpSend* methods use it, and
 * udpDisconnect closes it, so callers run connect, send, then disconnect. A send goes to
 * boxIP:boxPort, or in multicast mode to each broadcast address that GetGateways put in GATEWAYS.
 * sync and downloadAll clear overallConnected, set xLoadReady, send "^^VxX", and read
 * overallConnected and loadSyncError after waitFor has pumped UI events. The named-unit list
 * (lmData/lmEntries) is saved to and parsed from a tagged text file and used to label the log
 * window's location line.
 */
using System;
using System.Collections;
using System.Collections.Generic;
using System.Data;
using System.Diagnostics;
using System.Drawing;
using System.IO;
using System.Linq;
using System.Net;
using System.Net.NetworkInformation;
using System.Net.Sockets;
using System.Text;
using System.Windows.Forms;
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;
using DraviVia.My;

namespace DraviVia
{
    internal sealed partial class Mod1
    {
        /// <summary>
        /// Writes the first lmEntries records of lmData to LocationManager.dat, replacing any
        /// existing file. The file has a &lt;entries&gt;count&lt;/entries&gt; header and then three
        /// lines per entry, &lt;n&gt;name&lt;/n&gt;, &lt;i&gt;ip&lt;/i&gt; and
        /// &lt;p&gt;port&lt;/p&gt;, each ending in a bare carriage return. Names and IPs are
        /// written unescaped, so tag text inside a value would mislead locationManagerLoad. For
        /// example, two entries give a header holding "2" followed by six field lines.
        /// </summary>
        public static void locationManagerSave()
        {
            checked
            {
                // This changes the process-wide working directory so the relative file name
                // resolves there. It throws if the folder does not exist, and nothing in this
                // method catches that.
                Directory.SetCurrentDirectory(MyProject.Computer.FileSystem.SpecialDirectories.MyDocuments + "\\CalleRio.com\\VCT");

                // Retrieve all location manager entries from the local memory and save it to a file.
                if (lmEntries > 0)
                {
                    string myData = "<locationManager>\r";
                    myData = myData + "<entries>" + Conversions.ToString(lmEntries) + "</entries>\r";
                    // The bound is the last index, so lmEntries = 3 runs i = 0, 1 and 2.
                    int locationManagerLoop = lmEntries - 1;
                    for (int i = 0; i <= locationManagerLoop; i++)
                    {
                        myData = myData + "<n>" + lmData[i].name + "</n>\r";
                        myData = myData + "<i>" + lmData[i].ip + "</i>\r";
                        myData = myData + "<p>" + Conversions.ToString(lmData[i].port) + "</p>\r";
                    }
                    myData += "</locationManger>";
                    var outfile = new StreamWriter("LocationManager.dat");
                    outfile.Write(myData);
                    outfile.Close();
                }
                else
                {
                    // A zero or negative count still writes a header with 0, so a later load finds
                    // the tags and reads no entries.
                    string myData = "<locationManager>\r";
                    myData += "<entries>0</entries>\r";
                    myData += "</locationManger>";
                    var outfile = new StreamWriter("LocationManager.dat");
                    outfile.Write(myData);
                    outfile.Close();
                }
            }
        }

        /// <summary>
        /// Parses LocationManager.dat back into lmData. It reads the count between the first
        /// &lt;entries&gt; and &lt;/entries&gt;, then cuts each name, ip and port at the first
        /// matching tags in the remaining text and drops everything through that entry's
        /// &lt;/p&gt;. lmData is filled from index 0 and must hold at least the stored count.
        /// lmEntries is set only after every entry has parsed, and a count of 0 leaves it
        /// unchanged. Only the file read is guarded, so a missing tag or a non-numeric count or
        /// port throws out of this method.
        /// </summary>
        public static void locationManagerLoad()
        {
            string myLocationManagerData = "";
            int locManStart = 0;
            int locManEnd = 0;
            checked
            {
                Directory.SetCurrentDirectory(MyProject.Computer.FileSystem.SpecialDirectories.MyDocuments + "\\CalleRio.com\\VCT");
                // If the read fails, a message box shows the exception text and the data string
                // stays empty.
                try
                {
                    using (StreamReader sr = new StreamReader("LocationManager.dat"))
                    {
                        myLocationManagerData = sr.ReadToEnd();
                    }
                }
                catch (Exception ex)
                {
                    ProjectData.SetProjectError(ex);
                    Interaction.MsgBox("Error loading location manager data." + ex.ToString());
                    ProjectData.ClearProjectError();
                }

                // A failed read leaves this string empty, and then no entries are loaded.
                if (string.IsNullOrEmpty(myLocationManagerData))
                    return;
                // The 9 is the length of "<entries>". For
                // "<locationManager>\r<entries>2</entries>\r..." the start lands on '2' and the
                // end on the closing tag, giving a substring of length 1, which is "2".
                locManStart = myLocationManagerData.IndexOf("<entries>") + 9;
                locManEnd = myLocationManagerData.IndexOf("</entries>");
                int fetchedLocationManagerEntries = int.Parse(myLocationManagerData.Substring(locManStart, locManEnd - locManStart));
                if (fetchedLocationManagerEntries > 0)
                {
                    // The 10 is the length of "</entries>". The remainder starts just after the
                    // header, and the file's final character is left off.
                    locManStart = myLocationManagerData.IndexOf("</entries>") + 10;
                    string streamToParse = myLocationManagerData.Substring(locManStart, myLocationManagerData.Length - 1 - locManStart);
                    int locationManagerEntryLoop = fetchedLocationManagerEntries - 1;
                    for (int i = 0; i <= locationManagerEntryLoop; i++)
                    {
                        // The 3 is the length of "<n>", and likewise for "<i>" and "<p>". Each
                        // search finds the current entry's tags because earlier entries have
                        // already been cut away.
                        locManStart = streamToParse.IndexOf("<n>") + 3;
                        locManEnd = streamToParse.IndexOf("</n>");
                        lmData[i].name = streamToParse.Substring(locManStart, locManEnd - locManStart);
                        locManStart = streamToParse.IndexOf("<i>") + 3;
                        locManEnd = streamToParse.IndexOf("</i>");
                        lmData[i].ip = streamToParse.Substring(locManStart, locManEnd - locManStart);
                        locManStart = streamToParse.IndexOf("<p>") + 3;
                        locManEnd = streamToParse.IndexOf("</p>");
                        lmData[i].port = int.Parse(streamToParse.Substring(locManStart, locManEnd - locManStart));
                        streamToParse = streamToParse.Substring(locManEnd + 4, streamToParse.Length - (locManEnd + 4));
                    }
                    lmEntries = fetchedLocationManagerEntries;
                }
            }
        }

        /// <summary>
        /// Sends the fixed query "^^VxNRD" to the current target over a freshly opened client and
        /// then closes it. No reply is read here.
        /// </summary>
        public static void SendDIPLightsCommand()
        {

            // let's show the current DIP switches
            udpConnect();
            udpSendMessage("^^VxNRD");
            udpDisconnect();

        }
        /// <summary>
        /// Refreshes the connection status shown in the log window. It labels the target first,
        /// then clears overallConnected, sets xLoadReady to "sync", sends "^^VxX" and waits 500 ms.
        /// A loadSyncError gives "Load/Sync Error". Otherwise, if overallConnected is set it sends
        /// the DIP query and shows "Responded", and if not it shows "No Response". In multicast
        /// mode the label lists GATEWAYS instead of a unit name or IP. If disableButtons is true,
        /// the log window's buttons are disabled at the end.
        /// </summary>
        public static void sync(bool disableButtons)
        {
            checked
            {
                bool inNetwork = false;
                int boxLoc = 0;

                // DETERMINE IF THIS IS ONE OF OUR BOXES.
                if (!multicast_enabled)
                {
                    // This is a linear search for the first entry whose ip exactly equals boxIP,
                    // using a binary, case-sensitive compare. With lmEntries = 0 the loop does not
                    // run, and the unit is labelled as a local unit.
                    int locationManagerLoop = lmEntries - 1;
                    for (int i = 0; i <= locationManagerLoop; i++)
                    {
                        if (Operators.CompareString(boxIP, lmData[i].ip, false) == 0)
                        {
                            boxLoc = i;
                            inNetwork = true;
                            break;
                        }
                    }
                    if (inNetwork)
                        My.MyProject.Forms.LogWindow.setLocation("Location: " + lmData[boxLoc].name + " - Refreshing...", false);
                    else
                    {
                        My.MyProject.Forms.LogWindow.setLocation("Location: Local Unit - Refreshing...", false);
                    }

                }
                else
                {
                    My.MyProject.Forms.LogWindow.setLocation("Location: Multi-casting [Refreshing...]", false);
                }

                // Clearing the flag before the send means the check after the wait reflects only
                // what happened during this exchange, not an earlier one.
                overallConnected = false;
                udpConnect();
                xLoadReady = "sync";
                udpSendMessage("^^VxX");
                udpDisconnect();
                // During the 500 ms wait, Application.DoEvents runs pending UI events.
                // loadSyncError and overallConnected are read only after it ends.
                waitFor(500);
                if (!loadSyncError)
                {
                    if (overallConnected)
                    {
                        SendDIPLightsCommand();
                        if (!multicast_enabled)
                        {
                            if (inNetwork)
                                My.MyProject.Forms.LogWindow.setLocation("Location: " + lmData[boxLoc].name + "                                Last Command: Responded", false);
                            else
                            {
                                My.MyProject.Forms.LogWindow.setLocation("Location: Local Unit:" + boxIP + "                           Last Command: Responded", false);
                            }

                        }
                        else {
                            string message = "";
                            var loopTo = Conversions.ToInteger(Operators.SubtractObject(NewLateBinding.LateGet(GATEWAYS, null, "Count", new object[0], null, null, null), 1));
                            for (int i = 0; i <= loopTo; i++)
                                message = message + Conversions.ToString(NewLateBinding.LateIndexGet(GATEWAYS, new object[] { i }, null)) + ",";

                            // The trailing comma is removed. With no gateways the message is
                            // empty, and the brackets are shown empty.
                            My.MyProject.Forms.LogWindow.setLocation("Location: Multi-casting [" + message.TrimEnd(',') + "]                                Last Command: Responded", false);
                        }
                    }
                    else
                    {
                        // FAILED TO CONNECT TO THE UNIT
                        if (multicast_enabled)
                        {
                            string message = "";
                            var loopTo1 = Conversions.ToInteger(Operators.SubtractObject(NewLateBinding.LateGet(GATEWAYS, null, "Count", new object[0], null, null, null), 1));
                            for (int i = 0; i <= loopTo1; i++)
                                message = message + Conversions.ToString(NewLateBinding.LateIndexGet(GATEWAYS, new object[] { i }, null)) + ",";
                            My.MyProject.Forms.LogWindow.setLocation("Location: Multi-casting [" + message.TrimEnd(',') + "]                                Last Command: No Response", false);
                        }

                        else
                        {
                            if (inNetwork)
                                My.MyProject.Forms.LogWindow.setLocation("Location: " + lmData[boxLoc].name + "                                Last Command: No Response", false);
                            else
                            {
                                My.MyProject.Forms.LogWindow.setLocation("Location: Local Unit:" + boxIP + "                           Last Command: No Response", false);
                            }
                        }
                    }
                }
                else
                {
                    if (multicast_enabled)
                    {
                        string message = "";
                        var loopTo2 = Conversions.ToInteger(Operators.SubtractObject(NewLateBinding.LateGet(GATEWAYS, null, "Count", new object[0], null, null, null), 1));
                        for (int i = 0; i <= loopTo2; i++)
                            message = message + Conversions.ToString(NewLateBinding.LateIndexGet(GATEWAYS, new object[] { i }, null)) + ",";
                        My.MyProject.Forms.LogWindow.setLocation("Location: Multi-casting [" + message.TrimEnd(',') + "]                                Last Command: Load/Sync Error", false);
                    }
                    else
                    {
                        if (inNetwork)
                            My.MyProject.Forms.LogWindow.setLocation("Location: " + lmData[boxLoc].name + "                                Last Command: Load/Sync Error", false);
                        else
                        {
                            My.MyProject.Forms.LogWindow.setLocation("Location: Local Unit:" + boxIP + "                           Last Command: Load/Sync Error", false);
                        }
                    }
                }

                if (disableButtons)
                    My.MyProject.Forms.LogWindow.disableButtons();
            }
        }
        /// <summary>
        /// Sends the same "^^VxX" query as sync, but with xLoadReady set to "all". It neither waits
        /// nor updates the status line.
        /// </summary>
        public static void syncTime()
        {
            overallConnected = false;
            udpConnect();
            xLoadReady = "all";
            udpSendMessage("^^VxX");
            udpDisconnect();
        }

        /// <summary>
        /// Unlike sync, this opens the client before setting the flags. After the 500 ms wait it
        /// sends the DIP query whether or not a reply arrived.
        /// </summary>
        public static void downloadAll()
        {
            udpConnect();
            xLoadReady = "all";
            overallConnected = false;
            udpSendMessage("^^VxX");
            udpDisconnect();
            waitFor(500);

            SendDIPLightsCommand();
        }
        public static void GetGateways()
        {
            NetworkInterface[] nics = NetworkInterface.GetAllNetworkInterfaces();
            foreach (NetworkInterface adapter in nics)
            {
                foreach (UnicastIPAddressInformation toPrints in adapter.GetIPProperties().UnicastAddresses)
                {
                    if (toPrints.Address.AddressFamily == AddressFamily.InterNetwork)
                    {
                        IPInterfaceProperties ipProperties = adapter.GetIPProperties();
                        foreach (GatewayIPAddressInformation subs in ipProperties.GatewayAddresses)
                        {
                            if (subs.Address.AddressFamily != AddressFamily.InterNetwork)
                                continue;
                            if (Operators.CompareString(subs.Address.ToString().Substring(0, 1), "0", false) != 0)
                            {
                                NewLateBinding.LateCall(GATEWAYS, null, "Add", new object[] { subs.Address.ToString().Substring(0, subs.Address.ToString().LastIndexOf(".")) + ".255" }, null, null, null, true);
                            }
                        }
                    }
                }
            }
        }

        /// <summary>
        /// Resolves a fixed host name through DNS, takes the first address returned, and sends the
        /// message as one ASCII datagram to port 3551. It uses a new client stored in
        /// myUdpSlackClient and closes it afterwards. Characters outside ASCII are encoded as '?'.
        /// Any failure, whether in DNS, an empty address list or the send, is written to the
        /// console and swallowed, and no reply is awaited.
        /// </summary>
        public static void SendSlackMessage(string message)
        {
            try
            {
                string slackPort = "3551";
                string slackURL = "notify-relay.example";
                IPHostEntry hostinfo = Dns.GetHostEntry(slackURL);
                string slackIP = hostinfo.AddressList[0].ToString();
                IPEndPoint callerEndPoint_direct = new IPEndPoint(IPAddress.Parse(hostinfo.AddressList[0].ToString()), Conversions.ToInteger(slackPort));
                byte[] sendr = Encoding.ASCII.GetBytes(message);
                myUdpSlackClient = new UdpClient();
                myUdpSlackClient.Send(sendr, sendr.Length, callerEndPoint_direct);
                myUdpSlackClient.Close();
            }
            catch (Exception ex)
            {
                ProjectData.SetProjectError(ex);
                Console.Write("Failed to send: " + ex.ToString());
                ProjectData.ClearProjectError();
            }
        }
        public static void udpConnect(string port = "", string ip = "")
        {
            if (string.IsNullOrEmpty(port))
                port = boxPort;
            if (string.IsNullOrEmpty(ip))
                ip = boxIP;
            try
            {
                if (!usingLocationManager & Operators.CompareString(My.MyProject.Forms.frmMain.cbNetworkAdapters.Text, "255.255.255.255", false) != 0 & My.MyProject.Forms.frmMain.cbNetworkAdapters != null & Operators.CompareString(My.MyProject.Forms.frmMain.cbNetworkAdapters.Text, "", false) != 0)
                    myUdpClient = new UdpClient(new IPEndPoint(IPAddress.Parse(My.MyProject.Forms.frmMain.cbNetworkAdapters.Text), Conversions.ToInteger(boxPort)));

                else
                {
                    myUdpClient = new UdpClient();
                }

            }
            catch (Exception ex)
            {
                ProjectData.SetProjectError(ex);
                ProjectData.ClearProjectError();
            }
        }

        /// <summary>
        /// Encodes the message as ASCII. When usingLocationManager is set or multicast is off, it
        /// sends once to boxIP:boxPort. Otherwise it sends once to each GATEWAYS address on
        /// boxPort. If myUdpClient is null, udpConnect runs first. myEndPoint ends up holding the
        /// last target used. Any exception is swallowed, so a failed send to one gateway skips the
        /// gateways after it.
        /// </summary>
        public static void udpSendMessage(string myMessage)
        {
            try
            {
                byte[] bytesToSend = Encoding.ASCII.GetBytes(myMessage);
                if (usingLocationManager | !multicast_enabled)
                {
                    myEndPoint = new IPEndPoint(IPAddress.Parse(boxIP), int.Parse(boxPort));
                    if (myUdpClient == null)
                        udpConnect();
                    myUdpClient.Send(bytesToSend, bytesToSend.Length, myEndPoint);
                }
                else if (multicast_enabled)
                {
                    foreach (var gataway in (IEnumerable)Mod1.GATEWAYS)
                    {
                        myEndPoint = new IPEndPoint(IPAddress.Parse(Conversions.ToString(gataway)), int.Parse(boxPort));
                        if (myUdpClient == null)
                            udpConnect();
                        myUdpClient.Send(bytesToSend, bytesToSend.Length, myEndPoint);
                    }
                }
                else
                {
                    myEndPoint = new IPEndPoint(IPAddress.Parse(boxIP), int.Parse(boxPort));
                    if (myUdpClient == null)
                        udpConnect();
                    myUdpClient.Send(bytesToSend, bytesToSend.Length, myEndPoint);
                }
            }
            catch (Exception ex)
            {
                ProjectData.SetProjectError(ex);
                ProjectData.ClearProjectError();
            }
        }

        /// <summary>
        /// Uses the two-argument Send, which needs myEmailData to already be a connected UdpClient
        /// with a default remote host. Failures are swallowed.
        /// </summary>
        public static void udpEmail(string myMessage)
        {
            try
            {
                byte[] bytesToSend = Encoding.ASCII.GetBytes(myMessage);
                myEmailData.Send(bytesToSend, bytesToSend.Length);
            }
            catch (Exception ex)
            {
                ProjectData.SetProjectError(ex);
                ProjectData.ClearProjectError();
            }
        }
        /// <summary>
        /// Appends a placeholder "C" and then overwrites that last byte with byteNumber, so one raw
        /// byte from 0 to 255 follows the text. For example, "^^VxA" with 0x80 gives 6 bytes ending
        /// in 0x80. Routing and error handling match udpSendMessage.
        /// </summary>
        public static void udpSendMessageWByte(string myMessage, byte byteNumber)
        {
            try
            {
                byte[] bytesToSend = Encoding.ASCII.GetBytes(myMessage + "C");
                bytesToSend[checked(bytesToSend.Length - 1)] = byteNumber;
                if (usingLocationManager | !multicast_enabled)
                {
                    myEndPoint = new IPEndPoint(IPAddress.Parse(boxIP), int.Parse(boxPort));
                    if (myUdpClient == null)
                        udpConnect();
                    myUdpClient.Send(bytesToSend, bytesToSend.Length, myEndPoint);
                }
                else if (multicast_enabled)
                {
                    foreach (var gataway in (IEnumerable)Mod1.GATEWAYS)
                    {
                        myEndPoint = new IPEndPoint(IPAddress.Parse(Conversions.ToString(gataway)), int.Parse(boxPort));
                        if (myUdpClient == null)
                            udpConnect();
                        myUdpClient.Send(bytesToSend, bytesToSend.Length, myEndPoint);
                    }
                }
                else
                {
                    myEndPoint = new IPEndPoint(IPAddress.Parse(boxIP), int.Parse(boxPort));
                    if (myUdpClient == null)
                        udpConnect();
                    myUdpClient.Send(bytesToSend, bytesToSend.Length, myEndPoint);
                }
            }
            catch (Exception ex)
            {
                ProjectData.SetProjectError(ex);
                ProjectData.ClearProjectError();
            }
        }
        /// <summary>
        /// Appends one placeholder "C" per byte, then copies byteNumber into the positions after
        /// the text. For a 5-character message and {1, 2}, the bytes go to indexes 5 and 6. This
        /// works because ASCII encoding gives one byte per character, so myMessage.Length equals
        /// the text's byte count. An empty array sends the message alone. A null array throws
        /// inside the try, so nothing is sent.
        /// </summary>
        public static void udpSendMessageWByteArray(string myMessage, byte[] byteNumber)
        {
            try
            {
                string tempCs = "";
                var loopTo = checked(byteNumber.Length - 1);
                for (int i = 0; i <= loopTo; i++)
                {
                    tempCs += "C";
                }
                byte[] bytesToSend = Encoding.ASCII.GetBytes(myMessage + tempCs);
                int tempHv = myMessage.Length;
                int j = tempHv;
                int loopTo1 = checked(bytesToSend.Length - 1);
                for (int i = j; i <= loopTo1; i++)
                    bytesToSend[i] = byteNumber[checked(i - myMessage.Length)];

                if (usingLocationManager | !multicast_enabled)
                {
                    myEndPoint = new IPEndPoint(IPAddress.Parse(boxIP), int.Parse(boxPort));
                    if (myUdpClient == null)
                        udpConnect();
                    myUdpClient.Send(bytesToSend, bytesToSend.Length, myEndPoint);
                }
                else if (multicast_enabled)
                {
                    foreach (var gataway in (IEnumerable)Mod1.GATEWAYS)
                    {
                        myEndPoint = new IPEndPoint(IPAddress.Parse(Conversions.ToString(gataway)), int.Parse(boxPort));
                        if (myUdpClient == null)
                            udpConnect();
                        myUdpClient.Send(bytesToSend, bytesToSend.Length, myEndPoint);
                    }
                }
                else
                {
                    myEndPoint = new IPEndPoint(IPAddress.Parse(boxIP), int.Parse(boxPort));
                    if (myUdpClient == null)
                        udpConnect();
                    myUdpClient.Send(bytesToSend, bytesToSend.Length, myEndPoint);
                }
            }
            catch (Exception ex)
            {
                ProjectData.SetProjectError(ex);
                ProjectData.ClearProjectError();
            }
        }

        /// <summary>
        /// Closes the shared client. myUdpClient must already have been created, as there is no
        /// guard here.
        /// </summary>
        public static void udpDisconnect()
        {
            myUdpClient.Close();
        }
        /// <summary>
        /// Compares the staged station records with their saved copies and enables and highlights
        /// btSendGRData when they differ. For IsVertexG it first compares VGgrEntries with the old
        /// count, then stationName, comIP and phoneMAC for the first grEntries records. For other
        /// units it compares grEntries with the old count, then the same three fields plus phoneID
        /// over a fixed range of records. The comparison stops at the first difference.
        /// </summary>
        public static void checkSR()
        {
            if (IsVertexG)
            {
                bool grEqual = true;
                if (VGgrEntries == VGgrEntriesOld)
                {
                    int loopTo = checked(grEntries - 1);
                    for (int i = 0; i <= loopTo; i++)
                    {
                        if (Operators.CompareString(VGgrData[i].stationName, VGgrDataOld[i].stationName, false) != 0)
                        {
                            grEqual = false;
                            break;
                        }
                        if (Operators.CompareString(VGgrData[i].comIP, VGgrDataOld[i].comIP, false) != 0)
                        {
                            grEqual = false;
                            break;
                        }
                        if (Operators.CompareString(VGgrData[i].phoneMAC, VGgrDataOld[i].phoneMAC, false) != 0)
                        {
                            grEqual = false;
                            break;
                        }
                    }
                }
                else
                {
                    grEqual = false;
                }

                if (!grEqual)
                {
                    My.MyProject.Forms.frmMain.btSendGRData.Enabled = true;
                    // The light yellow (255, 255, 192) marks that there are changes not yet sent.
                    My.MyProject.Forms.frmMain.btSendGRData.BackColor = Color.FromArgb(255, 255, 192);
                }
                else
                {
                    My.MyProject.Forms.frmMain.btSendGRData.Enabled = false;
                    My.MyProject.Forms.frmMain.btSendGRData.BackColor = Color.Transparent;
                }


            }
            else
            {
                bool grEqual = true;
                // loopThru is the last index compared, so 19 checks 20 records and 59 checks 60.
                int loopThru = 19;
                if (IsVertexX | IsVertexF)
                    loopThru = 59;

                if (grEntries == grEntriesOld)
                {
                    checked
                    {
                        int loopTo = checked(loopThru);
                        for (int i = 0; i <= loopTo; i++)
                        {
                            if (Operators.CompareString(grData[i].stationName, grDataOld[i].stationName, false) != 0)
                            {
                                grEqual = false;
                                break;
                            }
                            if (Operators.CompareString(grData[i].comIP, grDataOld[i].comIP, false) != 0)
                            {
                                grEqual = false;
                                break;
                            }
                            if (Operators.CompareString(grData[i].phoneMAC, grDataOld[i].phoneMAC, false) != 0)
                            {
                                grEqual = false;
                                break;
                            }
                            if (Operators.CompareString(grData[i].phoneID, grDataOld[i].phoneID, false) != 0)
                            {
                                grEqual = false;
                                break;
                            }
                        }
                    }
                }
                else
                {
                    grEqual = false;
                }

                if (!grEqual)
                {
                    My.MyProject.Forms.frmMain.btSendGRData.Enabled = true;
                    My.MyProject.Forms.frmMain.btSendGRData.BackColor = Color.FromArgb(255, 255, 192);
                }
                else
                {
                    My.MyProject.Forms.frmMain.btSendGRData.Enabled = false;
                    My.MyProject.Forms.frmMain.btSendGRData.BackColor = Color.Transparent;
                }

            }

        }
        /// <summary>
        /// Points boxIP at the limited broadcast address and boxPort at the saved port setting,
        /// sets settingThis to "findingBox", and sends "^^VxX". boxIP stays at the broadcast
        /// address after this returns, so later direct sends also broadcast until it is reassigned.
        /// </summary>
        public static void broadcastFind()
        {
            boxIP = "255.255.255.255";
            boxPort = Conversions.ToString(My.MySettingsProperty.Settings.vertexPort);
            settingThis = "findingBox";
            udpConnect();
            udpSendMessage("^^VxX");
            udpDisconnect();
        }
        /// <summary>
        /// Busy-waits for the given milliseconds while calling Application.DoEvents. This blocks
        /// the caller but keeps the UI responsive and lets other handlers run in between. An
        /// interval of 0 or less returns at once.
        /// </summary>
        public static void waitFor(int interval)
        {
            var stopWatch = new Stopwatch();
            stopWatch.Start();
            while (stopWatch.ElapsedMilliseconds < interval)
                Application.DoEvents();
            stopWatch.Stop();
        }

        /// <summary>
        /// Reads the firmware number from the main form's label after removing the marker texts and
        /// "n/a", and maps text containing "2 Port" to 92. Non-G units need a numeric value
        /// strictly above 73, so 73 itself gets the "must be above 73" message. G units skip the
        /// number check. When ask is false, the wizard opens, with a confirmation only if both
        /// wizStarted and wizDone are set. When ask is true, frmWizardCheck is shown only if
        /// wizCheck is set, with a message chosen from the started and done states.
        /// </summary>
        public static void runSetupWizard(bool ask)
        {
            string vFirmNum = My.MyProject.Forms.frmMain.lbFirmwareVersion.Text;
            vFirmNum = vFirmNum.Replace("(O)", "");
            vFirmNum = vFirmNum.Replace("(N)", "");
            vFirmNum = vFirmNum.Replace("(Z)", "");
            vFirmNum = vFirmNum.Replace("(x)", "");
            vFirmNum = vFirmNum.Replace("(G)", "");
            vFirmNum = vFirmNum.Replace("n/a", "").Trim();
            // Replacing the text with 92 lets the value pass the numeric check and the comparison.
            if (vFirmNum.Contains("2 Port"))
                vFirmNum = Conversions.ToString(92);

            // if the firmware number is a number...
            if (Versioned.IsNumeric(vFirmNum) | IsVertexG) // if Vertex G, nothing will be numeric.
            {
                // if the firmware number is 73 or greater
                if (IsVertexG || int.Parse(vFirmNum) > 73)  // if Vertex G, then run the wizard.
                {

                    // do not ask. This is called asking if there is no previous board loaded into the program.
                    if (!ask)
                    {
                        if (My.MySettingsProperty.Settings.wizStarted & My.MySettingsProperty.Settings.wizDone)
                        {
                            if (Interaction.MsgBox("The Setup Wizard has been completed. Would you like to erase old settings and start over?", MsgBoxStyle.YesNo, "Erase Current Settings?") == MsgBoxResult.Yes)
                            {
                                My.MyProject.Forms.frmSetupWizard.Show();
                                My.MyProject.Forms.frmSetupWizard.Focus();
                            }
                        }
                        else
                        {
                            My.MyProject.Forms.frmSetupWizard.Show();
                            My.MyProject.Forms.frmSetupWizard.Focus();
                        }
                    }
                    // we can ask. ask differently if the Wizard has been started/completed
                    else
                    {
                        if (My.MySettingsProperty.Settings.wizCheck)
                        {
                            if (My.MySettingsProperty.Settings.wizStarted & !My.MySettingsProperty.Settings.wizDone)
                            {
                                My.MyProject.Forms.frmWizardCheck.Show();
                                My.MyProject.Forms.frmWizardCheck.lbMessage.Text = "The Setup Wizard was not fully completed. Would you like to complete the Wizard?";
                                My.MyProject.Forms.frmWizardCheck.Focus();
                            }
                            else if (My.MySettingsProperty.Settings.wizStarted & My.MySettingsProperty.Settings.wizDone)
                            {
                                My.MyProject.Forms.frmWizardCheck.Show();
                                My.MyProject.Forms.frmWizardCheck.lbMessage.Text = "The Setup Wizard has been completed. Would you like to erase old settings and start over?";
                                My.MyProject.Forms.frmWizardCheck.Focus();
                            }
                            else
                            {
                                My.MyProject.Forms.frmWizardCheck.Show();
                                My.MyProject.Forms.frmWizardCheck.lbMessage.Text = "Would you like to run the Vertex Setup Wizard?";
                                My.MyProject.Forms.frmWizardCheck.Focus();

                            }
                        }
                    }

                }
                else // vFirmNum is not greater than 73
                {
                    Interaction.MsgBox("In order to run Setup Wizard your Firmware version must be above 73.");
                }
            }

            else // vFirmNum is not numeric
            {
                Interaction.MsgBox("Could not read your firmware. Firmware above version 73 is required.");
            }
        }

        /// <summary>
        /// Labels the target with its location-manager name, or as a local unit with its IP,
        /// followed by "Refreshing...". The four methods after it repeat this lookup and differ
        /// only in the status text.
        /// </summary>
        public static void showRefreshingResponse()
        {
            // determine if this is one of our units or not
            bool inNetwork = false;
            int boxLoc = 0;
            checked
            {
                int locationManagerLoop = lmEntries - 1;
                for (int i = 0; i <= locationManagerLoop; i++)
                {
                    if (Operators.CompareString(boxIP, lmData[i].ip, false) == 0)
                    {
                        inNetwork = true;
                        boxLoc = i;
                        break;
                    }
                }
                if (inNetwork)
                    My.MyProject.Forms.LogWindow.setLocation("Location: " + lmData[boxLoc].name + "                      Refreshing...", false);
                else
                {
                    My.MyProject.Forms.LogWindow.setLocation("Location: Local Unit:" + boxIP + "                 Refreshing...", false);
                }

            }
        }
        /// <summary>
        /// Shows "No Response" for the current target.
        /// </summary>
        public static void showNoResponse()
        {
            // determine if this is one of our units or not
            bool inNetwork = false;
            int boxLoc = 0;
            checked
            {
                int locationManagerLoop = lmEntries - 1;
                for (int i = 0; i <= locationManagerLoop; i++)
                {
                    if (Operators.CompareString(boxIP, lmData[i].ip, false) == 0)
                    {
                        inNetwork = true;
                        boxLoc = i;
                        break;
                    }
                }
                if (inNetwork)
                    My.MyProject.Forms.LogWindow.setLocation("Location: " + lmData[boxLoc].name + "                                Last Command: No Response", false);
                else
                {
                    My.MyProject.Forms.LogWindow.setLocation("Location: Local Unit:" + boxIP + "                           Last Command: No Response", false);
                }

            }
        }
        /// <summary>
        /// Shows "Responded" for the current target.
        /// </summary>
        public static void showResponse()
        {
            // determine if this is one of our units or not
            bool inNetwork = false;
            int boxLoc = 0;
            checked
            {
                int locationManagerLoop = lmEntries - 1;
                for (int i = 0; i <= locationManagerLoop; i++)
                {
                    if (Operators.CompareString(boxIP, lmData[i].ip, false) == 0)
                    {
                        inNetwork = true;
                        boxLoc = i;
                        break;
                    }
                }
                if (inNetwork)
                    My.MyProject.Forms.LogWindow.setLocation("Location: " + lmData[boxLoc].name + "                                Last Command: Responded", false);
                else
                {
                    My.MyProject.Forms.LogWindow.setLocation("Location: Local Unit:" + boxIP + "                           Last Command: Responded", false);
                }

            }
        }
        /// <summary>
        /// Shows "Overwrite failed" for the current target.
        /// </summary>
        public static void showErrorResponse()
        {
            // determine if this is one of our units or not
            bool inNetwork = false;
            int boxLoc = 0;
            checked
            {
                int locationManagerLoop = lmEntries - 1;
                for (int i = 0; i <= locationManagerLoop; i++)
                {
                    if (Operators.CompareString(boxIP, lmData[i].ip, false) == 0)
                    {
                        inNetwork = true;
                        boxLoc = i;
                        break;
                    }
                }
                if (inNetwork)
                    My.MyProject.Forms.LogWindow.setLocation("Location: " + lmData[boxLoc].name + "                                Last Command: Overwrite failed", false);
                else
                {
                    My.MyProject.Forms.LogWindow.setLocation("Location: Local Unit:" + boxIP + "                           Last Command: Overwrite failed", false);
                }

            }
        }
        /// <summary>
        /// Shows "Unit Overwritten" for the current target.
        /// </summary>
        public static void showOverwritten()
        {
            // determine if this is one of our units or not
            bool inNetwork = false;
            int boxLoc = 0;
            checked
            {
                int locationManagerLoop = lmEntries - 1;
                for (int i = 0; i <= locationManagerLoop; i++)
                {
                    if (Operators.CompareString(boxIP, lmData[i].ip, false) == 0)
                    {
                        inNetwork = true;
                        boxLoc = i;
                        break;
                    }
                }
                if (inNetwork)
                    My.MyProject.Forms.LogWindow.setLocation("Location: " + lmData[boxLoc].name + "                                Last Command: Unit Overwritten", false);
                else
                {
                    My.MyProject.Forms.LogWindow.setLocation("Location: Local Unit:" + boxIP + "                           Last Command: Unit Overwritten", false);
                }

            }
        }
        /// <summary>
        /// Does nothing while runningSetupWizard is set, unless fromWizard is true. Otherwise it
        /// shows the timed message form, sets its text and OK button, and waits the full
        /// milliseconds with events pumped. It then closes the form only if autoClose is set and
        /// the form is still visible, such as when the user has not pressed OK. The caller is
        /// blocked for the whole interval even if the form closes early.
        /// </summary>
        public static void tMsgBox(string message, bool autoClose, int milliSeconds, bool buttonEnabled, bool fromWizard = false)
        {
            if (runningSetupWizard & !fromWizard)
            {
                return;
            }
            My.MyProject.Forms.timerMsgbox.Show();
            My.MyProject.Forms.timerMsgbox.lbMessage.Text = message;
            My.MyProject.Forms.timerMsgbox.btOK.Enabled = buttonEnabled;
            My.MyProject.Forms.timerMsgbox.Focus();
            waitFor(milliSeconds);
            if (My.MyProject.Forms.timerMsgbox.Visible)
            {
                if (autoClose)
                    My.MyProject.Forms.timerMsgbox.Close();
            }
        }
        /// <summary>
        /// Starts cmd.exe with /K (stay open) or /C (exit after running), followed by the command
        /// and arguments joined by spaces without quoting, so values containing spaces split into
        /// separate words. The runas verb with shell execute asks Windows for elevation. The
        /// process is not awaited, and a declined elevation prompt throws from Start.
        /// </summary>
        public static void RunCommandCom(string command, string arguments, bool permanent)
        {
            var proc1 = new Process();
            var procStartInfo = new ProcessStartInfo();
            procStartInfo.Arguments = " " + (permanent ? "/K" : "/C") + " " + command + " " + arguments;
            procStartInfo.FileName = "cmd.exe";
            procStartInfo.Verb = "runas";
            procStartInfo.UseShellExecute = true;
            procStartInfo.CreateNoWindow = true;
            proc1.StartInfo = procStartInfo;
            proc1.Start();
        }

        /// <summary>
        /// Both strings must parse as System.Version, with 2 to 4 numeric parts, or this throws.
        /// Parts compare numerically, so "1.10" is newer than "1.9". A missing part ranks below 0,
        /// so "1.2.0" is newer than "1.2".
        /// </summary>
        public static bool Version_A_Is_Newer_Than_B(string strA, string strB)
        {
            var a = new Version(strA);
            var b = new Version(strB);
            var result = a > b;
            return result;
        }

        /// <summary>
        /// turnOn = true sends "^^VxWSTOPN" and false sends "^^VxWSTOPY". The same datagram is sent
        /// twice, 500 ms apart with events pumped between, since UDP gives no delivery confirmation
        /// here.
        /// </summary>
        public static void TurnOnCallProcessing(bool turnOn)
        {
            udpConnect();
            string turnOnString = "Y";
            if (turnOn)
                turnOnString = "N";
            udpSendMessage("^^VxWSTOP" + turnOnString);
            waitFor(500);
            udpSendMessage("^^VxWSTOP" + turnOnString);
            udpDisconnect();
        }
    }
}
