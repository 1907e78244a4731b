/*
 * Code-behind for frmMain's unit settings. It saves and fetches station routing, sets the unit
 * number, DHCP/static IP, gateway and SIP dump host MAC addresses and time servers, runs the SIP
 * dump countdown timer, and filters port input. Most send handlers share one pattern: call
 * Mod1.sync up to four times until Mod1.overallConnected is true, then go ahead if connected (or,
 * for most handlers, in safe or advanced mode). Each command is sent by recording Mod1.settingThis
 * and the matching Mod1.slData[k].sent value, clearing overallConnected, then calling udpConnect,
 * udpSendMessage and udpDisconnect, and finally Mod1.isSaved. All connection, mode and setting
 * state lives in Mod1's shared fields.
 */
using System;
using System.Drawing;
using System.Linq;
using System.Text;
using System.Windows.Forms;
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;
using DraviVia.My;
using File = System.IO.File;
using Path = System.IO.Path;
using Type = System.Type;

namespace DraviVia
{
    public partial class frmMain : Form
    {
        /// <summary>
        /// Its only use here is as the sender argument when the timer's boot-capture branch calls
        /// btRCStop_Click directly.
        /// </summary>
        public object macSearch;

        /// <summary>
        /// Appends the VertexG old and new station routing tables to Mod1.transfersLog after a
        /// failed save, old table first. Entry counts come from VGgrEntriesOld and VGgrEntries. A
        /// count of zero writes only the section headers.
        /// </summary>
        private void tlShowFailedSRVG()
        {
            Mod1.transfersLog += "-------------FAILED-------------";
            Mod1.transfersLog += "----Old Station Routing Data----\r";
            // The count is turned into a last index, so 3 entries give indices 0 to 2 and 0
            // entries give -1, which skips the loop.
            var loopTo = (Mod1.VGgrEntriesOld - 1);
            int i;
            for (i = 0; i <= loopTo; i++)
            {
                Mod1.transfersLog = Mod1.transfersLog + "Entry: " + Mod1.VGgrDataOld[i].stationName + "\r";
                Mod1.transfersLog = Mod1.transfersLog + "ComIP: " + Mod1.VGgrDataOld[i].comIP + "\r";
                Mod1.transfersLog = Mod1.transfersLog + "Phone Mac: " + Mod1.VGgrDataOld[i].phoneMAC + "\r";
                Mod1.transfersLog = Mod1.transfersLog + "Phone ID: " + Mod1.VGgrDataOld[i].phoneID + "\r";
                Mod1.transfersLog = Mod1.transfersLog + "----------------------\r";
            }

            Mod1.transfersLog += "-------------------------------\r";
            Mod1.transfersLog += "----New Station Routing Data----\r";
            var loopTo1 = (Mod1.VGgrEntries - 1);
            for (i = 0; i <= loopTo1; i++)
            {
                Mod1.transfersLog = Mod1.transfersLog + "Entry: " + Mod1.VGgrData[i].stationName + "\r";
                Mod1.transfersLog = Mod1.transfersLog + "ComIP: " + Mod1.VGgrData[i].comIP + "\r";
                Mod1.transfersLog = Mod1.transfersLog + "Phone Mac: " + Mod1.VGgrData[i].phoneMAC + "\r";
                Mod1.transfersLog = Mod1.transfersLog + "Phone ID: " + Mod1.VGgrData[i].phoneID + "\r";
                Mod1.transfersLog = Mod1.transfersLog + "----------------------\r";
            }
        }

        /// <summary>
        /// Same dump as tlShowFailedSRVG but for the non-VertexG tables grDataOld and grData.
        /// btSendGRData_Click picks between the two by Mod1.IsVertexG.
        /// </summary>
        private void tlShowFailedSR()
        {
            Mod1.transfersLog += "-------------FAILED-------------";
            Mod1.transfersLog += "----Old Station Routing Data----\r";
            var loopTo = (Mod1.grEntriesOld - 1);
            int i;
            for (i = 0; i <= loopTo; i++)
            {
                Mod1.transfersLog = Mod1.transfersLog + "Entry: " + Mod1.grDataOld[i].stationName + "\r";
                Mod1.transfersLog = Mod1.transfersLog + "ComIP: " + Mod1.grDataOld[i].comIP + "\r";
                Mod1.transfersLog = Mod1.transfersLog + "Phone Mac: " + Mod1.grDataOld[i].phoneMAC + "\r";
                Mod1.transfersLog = Mod1.transfersLog + "Phone ID: " + Mod1.grDataOld[i].phoneID + "\r";
                Mod1.transfersLog = Mod1.transfersLog + "----------------------\r";
            }

            Mod1.transfersLog += "-------------------------------\r";
            Mod1.transfersLog += "----New Station Routing Data----\r";
            var loopTo1 = (Mod1.grEntries - 1);
            for (i = 0; i <= loopTo1; i++)
            {
                Mod1.transfersLog = Mod1.transfersLog + "Entry: " + Mod1.grData[i].stationName + "\r";
                Mod1.transfersLog = Mod1.transfersLog + "ComIP: " + Mod1.grData[i].comIP + "\r";
                Mod1.transfersLog = Mod1.transfersLog + "Phone Mac: " + Mod1.grData[i].phoneMAC + "\r";
                Mod1.transfersLog = Mod1.transfersLog + "Phone ID: " + Mod1.grData[i].phoneID + "\r";
                Mod1.transfersLog = Mod1.transfersLog + "----------------------\r";
            }
        }

        public void btSendGRData_Click(object sender, EventArgs e)
        {
            int i = 0;
            // Tracing i: sync runs with i at 0, 1, 2 and 3, and the break comes when i is 3. So
            // sync is called at most four times, with no pause between attempts.
            while (true)
            {
                Mod1.sync(true);
                if (Mod1.overallConnected)
                    break;
                if (i < 3)
                    i += 1;
                else
                    break;
            }

            i = 0;
            // The bitwise | evaluates every flag, with the same result as ||. The save goes ahead
            // offline when safe or advanced mode is on. When it does not, the error text depends
            // on whether lbLocation mentions "Local".
            if (Mod1.overallConnected | Mod1.mySafeMode | Mod1.advancedMode)
            {
                // The buffer has 2001 slots, and the ASCII prefix is copied to its start. After
                // the loop, x equals the prefix length, 8 bytes here. The buffer and x are then
                // passed together to the save routine.
                var sendVal = new byte[2001];
                string notSent = "^VxWNOTE";
                var bytes = Encoding.ASCII.GetBytes(notSent);
                int x = 0;
                var loopTo = bytes.Length - 1;
                int n;
                for (n = 0; n <= loopTo; n++)
                {
                    sendVal[n] = bytes[n];
                    x += 1;
                }

                if (Mod1.IsVertexG)
                    saveSRVG(sendVal, x);
                else
                    saveSR(sendVal, x);
                // No wait message is shown while a project backup is being saved. The matching
                // close below is skipped for the same reason.
                if (!Mod1.savingPjBackup)
                    Mod1.tMsgBox("Please wait. Saving...", false, 0, false, false);
                // The fixed one-second wait comes before the result is read, so savedSRData and
                // lbLocation are checked only after it.
                Mod1.waitFor(1000);
                if (DraviVia.My.MyProject.Forms.timerMsgbox.Visible & !Mod1.savingPjBackup)
                    DraviVia.My.MyProject.Forms.timerMsgbox.Close();
                // The branch below reads lbLocation's text, so its outcome depends on what
                // showResponse or showNoResponse leave there.
                if (Mod1.savedSRData)
                    Mod1.showResponse();
                else
                    Mod1.showNoResponse();
                // Success means lbLocation contains neither "No Response" nor "Refreshing". Any
                // other text counts as saved.
                if (!lbLocation.Text.Contains("No Response") & !lbLocation.Text.Contains("Refreshing"))
                {
                    // The confirmation box is skipped in safe mode and during a save-all run.
                    // Logging and disabling still happen.
                    if (!Mod1.mySafeMode & !Mod1.savingAll)
                        Mod1.tMsgBox("Station routing data saved correctly.", true, 1200, true, false);
                    if (Mod1.IsVertexG)
                        tlStationRoutingVG();
                    else
                        tlStationRouting();
                    Mod1.transfersLogSave();
                    // The send button is greyed out and loses its highlight until something marks
                    // the data changed again.
                    btSendGRData.Enabled = false;
                    btSendGRData.BackColor = Color.Transparent;
                    DraviVia.My.MyProject.Forms.LogWindow.disableButtons();
                }
                else
                {
                    // In safe mode a failed save is silent: no message and no failure dump in the
                    // transfers log.
                    if (!Mod1.mySafeMode)
                    {
                        Interaction.MsgBox("Station Routing not saved correctly.");
                        if (Mod1.IsVertexG)
                            tlShowFailedSRVG();
                        else
                            tlShowFailedSR();
                    }
                }
            }
            else if (lbLocation.Text.Contains("Local"))
                Mod1.tMsgBox(Mod1.connectionError, false, 0, true, false);
            else
                Mod1.tMsgBox(Mod1.lmConnectionError, false, 0, true, false);
        }

        /// <summary>
        /// Checks only the text length: exactly six characters, with no digit check here. Unlike
        /// the other senders, advanced mode alone does not allow sending while offline.
        /// </summary>
        public void btSetUnitNumber_Click(object sender, EventArgs e)
        {
            if (tbUnitNumber.Text.Length == 6)
            {
                int i = 0;
                while (true)
                {
                    Mod1.sync(true);
                    if (Mod1.overallConnected)
                        break;
                    if (i < 3)
                        i += 1;
                    else
                        break;
                }

                i = 0;
                if (Mod1.overallConnected | Mod1.mySafeMode)
                {
                    // The ?? "" makes a null count as empty on both sides. A null now and an empty
                    // old are treated as unchanged, so nothing is sent unless safe mode forces it.
                    if ((Mod1.slData[2].now ?? "") != (Mod1.slData[2].old ?? "") | Mod1.mySafeMode)
                    {
                        Mod1.showRefreshingResponse();
                        string val = tbUnitNumber.Text;
                        // settingThis and slData[2].sent are recorded before the message goes out,
                        // and overallConnected is reset to false before the send, as in every
                        // setter in this file.
                        Mod1.settingThis = "UNIT";
                        Mod1.slData[2].sent = val;
                        Mod1.overallConnected = false;
                        Mod1.udpConnect("", "");
                        Mod1.udpSendMessage("^^VxWUNIT" + val);
                        Mod1.udpDisconnect();
                        Mod1.isSaved();
                    }
                }
                else if (lbLocation.Text.Contains("Local"))
                    Mod1.tMsgBox(Mod1.connectionError, false, 0, true, false);
                else
                    Mod1.tMsgBox(Mod1.lmConnectionError, false, 0, true, false);
            }
            else
            {
                Mod1.tMsgBox("Unit number must be six digits long.", false, 0, true, false);
            }
        }

        /// <summary>
        /// Fetches routing only when connected; safe and advanced mode do not bypass this. The
        /// routing editor is cleared first through its Start Over menu item. xLoadReady is set to
        /// "groupRouting" before the request is sent, so it is in place ahead of any reply.
        /// </summary>
        private void btGetGRData_Click(object sender, EventArgs e)
        {
            int i = 0;
            while (true)
            {
                Mod1.sync(true);
                if (Mod1.overallConnected)
                    break;
                if (i < 3)
                    i += 1;
                else
                    break;
            }

            i = 0;
            if (Mod1.overallConnected)
            {
                DraviVia.My.MyProject.Forms.editGroupRouting.StartOverClearAllToolStripMenuItem.PerformClick();
                Mod1.udpConnect("", "");
                Mod1.xLoadReady = "groupRouting";
                Mod1.udpSendMessage("^^VxX");
                Mod1.udpDisconnect();
            }
            else
            {
                Mod1.tMsgBox(Mod1.connectionError, false, 0, true, false);
            }
        }

        /// <summary>
        /// Shows the routing editor, then clicks its Refresh and Close menu items in that order.
        /// The form must be shown before its menu items are clicked.
        /// </summary>
        public void updateMainDGV()
        {
            DraviVia.My.MyProject.Forms.editGroupRouting.Show();
            DraviVia.My.MyProject.Forms.editGroupRouting.RefreshToolStripMenuItem.PerformClick();
            DraviVia.My.MyProject.Forms.editGroupRouting.CloseToolStripMenuItem.PerformClick();
        }

        /// <summary>
        /// Sends settings in a fixed order, with 400 ms pauses between commands: the DHCP flag
        /// (slData[9]); then, for static only, unit IP (6), gateway IP (11) and gateway MAC (10);
        /// then always the SIP dump host MAC (31). Each command gets its own
        /// connect/send/disconnect cycle.
        /// </summary>
        public void btSetIPSettings_Click(object sender, EventArgs e)
        {
            int i = 0;
            while (true)
            {
                Mod1.sync(true);
                if (Mod1.overallConnected)
                    break;
                if (i < 3)
                    i += 1;
                else
                    break;
            }

            i = 0;
            string ip;
            string ipStr;
            if (Mod1.overallConnected | Mod1.mySafeMode | Mod1.advancedMode)
            {
                ip = "";
                ipStr = "";
                Mod1.showRefreshingResponse();
                Mod1.settingThis = Mod1.slData[9].name;
                Mod1.overallConnected = false;
                Mod1.udpConnect("", "");
                // Send DHCP or Non-DHCP
                if (rbDHCP.Checked)
                {
                    // slData[9].sent records "Y" or "N", matching the last letter of the command
                    // string.
                    Mod1.slData[9].sent = "Y";
                    Mod1.udpSendMessage("^^VxWDHCPY");
                }
                else
                {
                    Mod1.slData[9].sent = "N";
                    Mod1.udpSendMessage("^^VxWDHCPN");
                }

                Mod1.udpDisconnect();
                Mod1.waitFor(400);
                // Send Static IP stuffs
                string[] ipArray;
                byte[] ipVal;
                string ipDisplay;
                string[] gwArray;
                byte[] gwVal;
                string[] macArray;
                byte[] macVal;
                string gwMac;
                int x;
                if (rbStatic.Checked)
                {
                    // Set the unit's IP Address
                    Mod1.settingThis = Mod1.slData[6].name;
                    Mod1.overallConnected = false;
                    Mod1.udpConnect("", "");
                    // Send unit IP address address
                    ipArray = (ipUnitIPAddress.Text.Split('.'));
                    // Splits the dotted text into four bytes. int.Parse throws on non-numeric
                    // parts, fewer than four parts throw IndexOutOfRangeException, and the checked
                    // byte cast throws OverflowException for any part outside 0 to 255.
                    ipVal = new byte[4];
                    ipVal[0] = checked((byte)int.Parse(ipArray[0]));
                    ipVal[1] = checked((byte)int.Parse(ipArray[1]));
                    ipVal[2] = checked((byte)int.Parse(ipArray[2]));
                    ipVal[3] = checked((byte)int.Parse(ipArray[3]));
                    Mod1.slData[6].sent = ipUnitIPAddress.Text;
                    Mod1.udpSendMessageWByteArray("^^VxWUNIP", ipVal);
                    Mod1.udpDisconnect();
                    Mod1.waitFor(400);
                    // Send Gateway IP Address
                    Mod1.settingThis = Mod1.slData[11].name;
                    Mod1.overallConnected = false;
                    Mod1.udpConnect("", "");
                    // Send Gateway IP address
                    ipArray = (ipGatewayAddress.Text.Split('.'));
                    ipVal = new byte[4];
                    ipVal[0] = checked((byte)int.Parse(ipArray[0]));
                    ipVal[1] = checked((byte)int.Parse(ipArray[1]));
                    ipVal[2] = checked((byte)int.Parse(ipArray[2]));
                    ipVal[3] = checked((byte)int.Parse(ipArray[3]));
                    // The sent value is the raw control text, not rebuilt from the parsed bytes as
                    // the MAC values below are.
                    Mod1.slData[11].sent = ipGatewayAddress.Text;
                    Mod1.udpSendMessageWByteArray("^^VxWGTIP", ipVal);
                    Mod1.udpDisconnect();
                    Mod1.waitFor(400);

                    // Send Gateway MAC address
                    Mod1.settingThis = Mod1.slData[10].name;
                    Mod1.overallConnected = false;
                    Mod1.udpConnect("", "");
                    // Send Gateway MAC address
                    gwArray = miGatewayMACAddress.Text.Split('-');
                    gwVal = new byte[6];
                    gwVal[0] = Convert.ToByte(gwArray[0].ToString(), 16);
                    gwVal[1] = Convert.ToByte(gwArray[1].ToString(), 16);
                    gwVal[2] = Convert.ToByte(gwArray[2].ToString(), 16);
                    gwVal[3] = Convert.ToByte(gwArray[3].ToString(), 16);
                    gwVal[4] = Convert.ToByte(gwArray[4].ToString(), 16);
                    gwVal[5] = Convert.ToByte(gwArray[5].ToString(), 16);
                    gwMac = "";
                    ipStr = "";
                    x = 0;
                    // Rebuilds the MAC as two-digit hex parts joined by '-'. Conversion.Hex
                    // returns uppercase without leading zeros, so a byte of 10 becomes "A" and is
                    // padded to "0A". The stored sent value is therefore normalized, whatever case
                    // the user typed.
                    do
                    {
                        ipStr = Conversion.Hex(gwVal[x]);
                        if (ipStr.Length == 1)
                            ipStr = "0" + ipStr;
                        gwMac += ipStr;
                        if (x < 5)
                            gwMac += "-";
                        x += 1;
                    }
                    while (x <= 5);
                    Mod1.slData[10].sent = gwMac;
                    Mod1.udpSendMessageWByteArray("^^VxWGMAC", gwVal);
                    Mod1.udpDisconnect();
                }

                // This pause runs for DHCP too, so it separates the DHCP command from the SIP host
                // MAC command when the static block is skipped.
                Mod1.waitFor(400);
                // Set the SIP Dump Host Mac Address
                Mod1.settingThis = Mod1.slData[31].name;
                Mod1.overallConnected = false;
                Mod1.udpConnect("", "");
                macArray = (miSIPHostMAC.Text.Split('-'));
                macVal = new byte[6];
                macVal[0] = Convert.ToByte(macArray[0].ToString(), 16);
                macVal[1] = Convert.ToByte(macArray[1].ToString(), 16);
                macVal[2] = Convert.ToByte(macArray[2].ToString(), 16);
                macVal[3] = Convert.ToByte(macArray[3].ToString(), 16);
                macVal[4] = Convert.ToByte(macArray[4].ToString(), 16);
                macVal[5] = Convert.ToByte(macArray[5].ToString(), 16);
                ipDisplay = "";
                ipStr = "";
                int p = 0;
                do
                {
                    ipStr = Conversion.Hex(macVal[p]);
                    if (ipStr.Length == 1)
                        ipStr = "0" + ipStr;
                    ipDisplay += ipStr;
                    if (p < 5)
                        ipDisplay += "-";
                    p += 1;
                }
                while (p <= 5);
                Mod1.slData[31].sent = ipDisplay;
                Mod1.udpSendMessageWByteArray("^^VxWSIPG", macVal);
                Mod1.udpDisconnect();
                // Keeps the button enabled and highlighted in pale yellow while any of the five
                // settings (SIP MAC, DHCP, unit IP, gateway MAC, gateway IP) has now differing
                // from old. Otherwise it is disabled and transparent.
                if ((Mod1.slData[31].now ?? "") != (Mod1.slData[31].old ?? "") | (Mod1.slData[9].now ?? "") != (Mod1.slData[9].old ?? "") | (Mod1.slData[6].now ?? "") != (Mod1.slData[6].old ?? "") | (Mod1.slData[10].now ?? "") != (Mod1.slData[10].old ?? "") | (Mod1.slData[11].now ?? "") != (Mod1.slData[11].old ?? ""))
                {
                    btSetIPSettings.Enabled = true;
                    btSetIPSettings.BackColor = Color.FromArgb(255, 255, 192);
                }
                else
                {
                    btSetIPSettings.Enabled = false;
                    btSetIPSettings.BackColor = Color.Transparent;
                }

                Mod1.isSaved();
            }
            else if (lbLocation.Text.Contains("Local"))
                Mod1.tMsgBox(Mod1.connectionError, false, 0, true, false);
            else
                Mod1.tMsgBox(Mod1.lmConnectionError, false, 0, true, false);
        }

        /// <summary>
        /// Clamps the port on leaving the box: any value above 65534, such as 70000, becomes 65535.
        /// An empty box is left alone. Non-numeric text is cleared, and digits beyond Int32 become 65535.
        /// </summary>
        private void cbDestPort_Leave(object sender, EventArgs e)
        {
            if ((cbDestPort.Text ?? "") != "")
            {
                int port;
                if (!int.TryParse(cbDestPort.Text, out port))
                    cbDestPort.Text = cbDestPort.Text.All(char.IsDigit) ? "65535" : "";
                else if (port > 65534)
                    cbDestPort.Text = "65535";
            }
        }

        /// <summary>
        /// Each tick lowers Mod1.sipTimerTimeLeft by one and advances pbSipDump by one until it
        /// reaches Maximum. The progress is mirrored to FrmSIPGatewayType while that form is
        /// visible. When the count reaches zero, it finishes either as a boot capture or as a plain
        /// SIP dump.
        /// </summary>
        private void mySipTimer_Tick(object sender, EventArgs e)
        {
            if (Mod1.sipTimerTimeLeft > 0)
            {
                Mod1.sipTimerTimeLeft = checked(Mod1.sipTimerTimeLeft - 1);
                if (pbSipDump.Value < pbSipDump.Maximum)
                {
                    pbSipDump.Value = checked(pbSipDump.Value + 1);
                    if (DraviVia.My.MyProject.Forms.FrmSIPGatewayType.Visible)
                    {
                        DraviVia.My.MyProject.Forms.FrmSIPGatewayType.pbProgress.Maximum = pbSipDump.Maximum;
                        DraviVia.My.MyProject.Forms.FrmSIPGatewayType.pbProgress.Value = pbSipDump.Value;
                    }
                }

                // The label treats the count as seconds and rounds minutes up: 61 left shows 2, 60
                // shows 1, and 1 shows 1.
                lbMinsRemaining.Text = Math.Ceiling(Mod1.sipTimerTimeLeft / 60d) + " minute(s).";
            }
            else if (Mod1.bootCapture)
            {
                // Boot-capture finish: the bar is reset, the timer stopped, the stop handler
                // called directly, and completion reported in a modal box.
                lbMinsRemaining.Text = "Finished!";
                pbSipDump.Value = 0;
                if (DraviVia.My.MyProject.Forms.FrmSIPGatewayType.Visible)
                {
                    DraviVia.My.MyProject.Forms.FrmSIPGatewayType.pbProgress.Maximum = pbSipDump.Maximum;
                    DraviVia.My.MyProject.Forms.FrmSIPGatewayType.pbProgress.Value = pbSipDump.Value;
                }

                // The timer is stopped before the modal box is opened. A modal box keeps
                // processing messages, so further ticks could otherwise run this branch again
                // while it is open.
                mySipTimer.Stop();
                btRCStop_Click(macSearch, e);
                Interaction.MsgBox("Boot capture completed! Click 'Send To vendor.example'.", Microsoft.VisualBasic.MsgBoxStyle.OkOnly, "Complete");
            }
            else
            {
                // Plain finish: cancel is disabled before Stop is clicked, and Stop is disabled
                // after the click. The status reads "Off" and Mod1.sipDumpRunning is cleared.
                btRCCancel.Enabled = false;
                btRCStop.PerformClick();
                btRCStop.Enabled = false;
                lbMinsRemaining.Text = "Finished!";
                lbDumpStatus.Text = "Off";
                Mod1.sipDumpRunning = false;
                pbSipDump.Value = 0;
                if (DraviVia.My.MyProject.Forms.FrmSIPGatewayType.Visible)
                {
                    DraviVia.My.MyProject.Forms.FrmSIPGatewayType.pbProgress.Maximum = pbSipDump.Maximum;
                    DraviVia.My.MyProject.Forms.FrmSIPGatewayType.pbProgress.Value = pbSipDump.Value;
                }

                mySipTimer.Stop();
            }
        }

        /// <summary>
        /// Toggles on the button's own text: "Unlock" prompts for a password, and anything else
        /// locks again. In safe or advanced mode the prompt is skipped by using Mod1.globalPassword
        /// as the entry.
        /// </summary>
        private void btUnlockTimeServers_Click(object sender, EventArgs e)
        {
            if ((btUnlockTimeServers.Text ?? "") == "Unlock")
            {
                string password = "";
                if (Mod1.mySafeMode | Mod1.advancedMode)
                    password = Mod1.globalPassword;
                else
                    password = Interaction.InputBox("Password: ", "Locked");
                // An empty entry, which is what InputBox returns on Cancel, does nothing and shows
                // no message.
                if ((password ?? "") != "")
                {
                    if ((password ?? "") == (Mod1.globalPassword ?? ""))
                    {
                        btUnlockTimeServers.Text = "Lock";
                        btSetTimeServers.Enabled = true;
                        tbTimeServer1.Enabled = true;
                        tbTimeServer2.Enabled = true;
                        // Uses VB late-bound comparison on the firmware value. Below 119, servers
                        // 3 and 4 are enabled; from 119 up, they are hidden instead.
                        if (Operators.ConditionalCompareObjectLess(Mod1.ThisUnitsFirmwareVersion, 119, false))
                        {
                            tbTimeServer3.Enabled = true;
                            tbTimeServer4.Enabled = true;
                        }
                        else
                        {
                            tbTimeServer3.Visible = false;
                            tbTimeServer4.Visible = false;
                        }
                    }
                    else
                    {
                        Interaction.MsgBox("Incorrect password.");
                    }
                }
            }
            else
            {
                // Locking disables server fields 1 and 2 and the set button. Fields 3 and 4 are
                // disabled, or hidden from firmware 119 up, by the same test used when unlocking.
                btUnlockTimeServers.Text = "Unlock";
                btSetTimeServers.Enabled = false;
                tbTimeServer1.Enabled = false;
                tbTimeServer2.Enabled = false;
                if (Operators.ConditionalCompareObjectLess(Mod1.ThisUnitsFirmwareVersion, 119, false))
                {
                    tbTimeServer3.Enabled = false;
                    tbTimeServer4.Enabled = false;
                }
                else
                {
                    tbTimeServer3.Visible = false;
                    tbTimeServer4.Visible = false;
                }
            }
        }

        public void btSetTimeServers_Click(object sender, EventArgs e)
        {
            // Same four-attempt sync loop as the other senders, but with a 500 ms wait after each
            // failed attempt except the last.
            int i = 0;
            while (true)
            {
                Mod1.sync(true);
                if (Mod1.overallConnected)
                    break;
                if (i < 3)
                {
                    i += 1;
                    Mod1.waitFor(500);
                }
                else
                    break;
            }

            i = 0;
            if (Mod1.overallConnected | Mod1.mySafeMode | Mod1.advancedMode)
            {
                // Each name is right-padded with spaces to 20 characters, so "ntp" becomes "ntp"
                // plus 17 spaces. PadRight does not shorten longer text, so names over 20
                // characters are passed at full length.
                string ts1p = tbTimeServer1.Text.ToString().PadRight(20, ' ');
                string ts2p = tbTimeServer2.Text.ToString().PadRight(20, ' ');
                string ts3p = tbTimeServer3.Text.ToString().PadRight(20, ' ');
                string ts4p = tbTimeServer4.Text.ToString().PadRight(20, ' ');
                // Each server is sent only when its slData entry changed or safe mode forces it.
                // Servers TDS1 to TDS4 map to slData indices 24 to 27. overallConnected is cleared
                // before each changeServer call.
                if ((Mod1.slData[24].now ?? "") != (Mod1.slData[24].old ?? "") | Mod1.mySafeMode)
                {
                    Mod1.overallConnected = false;
                    Mod1.changeServer("TDS1", ts1p, 24);
                }

                if ((Mod1.slData[25].now ?? "") != (Mod1.slData[25].old ?? "") | Mod1.mySafeMode)
                {
                    Mod1.overallConnected = false;
                    Mod1.changeServer("TDS2", ts2p, 25);
                }

                // Servers 3 and 4 are sent only for firmware below 119, matching the fields the
                // unlock handler enables.
                if (Operators.ConditionalCompareObjectLess(Mod1.ThisUnitsFirmwareVersion, 119, false))
                {
                    if ((Mod1.slData[26].now ?? "") != (Mod1.slData[26].old ?? "") | Mod1.mySafeMode)
                    {
                        Mod1.overallConnected = false;
                        Mod1.changeServer("TDS3", ts3p, 26);
                    }

                    if ((Mod1.slData[27].now ?? "") != (Mod1.slData[27].old ?? "") | Mod1.mySafeMode)
                    {
                        Mod1.overallConnected = false;
                        Mod1.changeServer("TDS4", ts4p, 27);
                    }
                }

                Mod1.isSaved();
            }
            else if (lbLocation.Text.Contains("Local"))
                Mod1.tMsgBox(Mod1.connectionError, false, 0, true, false);
            else
                Mod1.tMsgBox(Mod1.lmConnectionError, false, 0, true, false);
        }

        private void tbListeningPort_KeyPress(object sender, KeyPressEventArgs e)
        {
            // Lets through only the digits 0 to 9 and backspace. Setting Handled discards any
            // other key before it reaches the box. ToUpper has no effect on digits.
            if (!"1234567890".Contains(char.ToUpper(e.KeyChar)) && (Conversions.ToString(e.KeyChar) ?? "") != Conversions.ToString('\b'))
                e.Handled = true;
        }

    }
}
