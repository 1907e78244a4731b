/*
 * Handles events on the main form's settings tabs: time offset and daylight-saving controls,
 * static addressing fields, port inputs, a password-gated capture panel, and station routing
 * export. Most button handlers check the shared Mod1 flags overallConnected, mySafeMode and
 * advancedMode. When these allow it they call Mod1 helpers such as setTimeOffset, setDST and sync;
 * otherwise they choose an error message from the lbLocation text. The capture toggle and routing
 * save follow a fixed order: set Mod1 state, open a UDP session, send one command, close it, then
 * poll with waitFor until a shared flag changes or a counter runs out. saveSR and saveSRVG pack
 * routing entries into a byte buffer. tlStationRouting and tlStationRoutingVG log the old and new
 * entries, then copy the new ones over the old.
 */
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;
using System;
using System.Drawing;
using System.Net.Sockets;
using System.Runtime.CompilerServices;
using System.Text;
using System.Windows.Forms;
using DraviVia.My;
using DraviVia.My.Resources;

namespace DraviVia
{
    public partial class frmMain : Form
    {
        /// <summary>
        /// Switches between two ways of entering the offset: typed hours and minutes, or a pick
        /// from the time zone list. It reads rbTOEnter rather than the sender, so the same result
        /// follows whichever radio button fired the event.
        /// </summary>
        private void rbTOList_CheckedChanged(object sender, EventArgs e)
        {
            if (rbTOEnter.Checked) {
                cbTimeOffset.Enabled = false;
                cbTOHours.Enabled = true;
                cbTOMins.Enabled = true;
            }
            else {
                cbTimeOffset.Enabled = true;
                cbTOHours.Enabled = false;
                cbTOMins.Enabled = false;
            }
        }

        /// <summary>
        /// Sends the chosen offset when connected, or when safe or advanced mode is on; otherwise
        /// it only shows a connection error. The firmware check and the final sync run in every
        /// case, including after an error message.
        /// </summary>
        public void btSetTimeOffset_Click(object sender, EventArgs e)
        {
            if (Mod1.overallConnected || Mod1.mySafeMode || Mod1.advancedMode) {
                if (rbTOEnter.Checked) {
                    // Both combo box items are parsed as integers, so an item that is not a number
                    // makes int.Parse throw before anything is sent.
                    int offsetH = int.Parse(Conversions.ToString(cbTOHours.SelectedItem));
                    int offsetM = int.Parse(Conversions.ToString(cbTOMins.SelectedItem));
                    Mod1.setTimeOffset(offsetH, offsetM, true);
                }
                else {
                    // The combo box index selects the entry in Mod1.myTimeZones, so both lists
                    // must be in the same order. With nothing selected the index is -1 and the
                    // lookup throws.
                    int offsetH = Mod1.myTimeZones[cbTimeOffset.SelectedIndex].offsetHrs;
                    int offsetM = Mod1.myTimeZones[cbTimeOffset.SelectedIndex].offsetMins;
                    Mod1.setTimeOffset(offsetH, offsetM, true);
                }
            }
            else {
                // A location label that contains "Local" selects connectionError; any other label
                // text selects lmConnectionError.
                if (lbLocation.Text.Contains("Local"))
                    Mod1.tMsgBox(Mod1.connectionError, false, 0, true, false);
                else
                    Mod1.tMsgBox(Mod1.lmConnectionError, false, 0, true, false);
            }

            // When the firmware label contains "73", bootUpFinished is cleared before the boot
            // command is sent. The loop then polls every 500 ms and stops once something sets
            // bootUpFinished again, or after 60 tries, which is about 30 seconds.
            if (lbFirmwareVersion.Text.Contains("73")) {
                Mod1.bootUpFinished = false;
                Mod1.udpConnect("", "");
                Mod1.udpSendMessage("^^VxWBOOT");
                Mod1.udpDisconnect();
                for (int i = 0; i < 60 && !Mod1.bootUpFinished; i++)
                    Mod1.waitFor(500);
            }

            Mod1.sync(true);
        }

        private void cbTOHours_KeyPress(object sender, KeyPressEventArgs e)
        {
            if (!"".Contains(Conversions.ToString(char.ToUpper(e.KeyChar)))) {
                e.Handled = true;
            }
        }

        private void cbTOMins_KeyPress(object sender, KeyPressEventArgs e)
        {
            if (!"".Contains(Conversions.ToString(char.ToUpper(e.KeyChar)))) {
                e.Handled = true;
            }
        }

        private void cbTimeOffset_KeyPress(object sender, KeyPressEventArgs e)
        {
            if (!"".Contains(Conversions.ToString(char.ToUpper(e.KeyChar)))) {
                e.Handled = true;
            }
        }

        /// <summary>
        /// Brings the connection up first and then sends the daylight-saving rule, or a rule of all
        /// zeros when the checkbox is clear.
        /// </summary>
        public void btSetDST_Click(object sender, EventArgs e)
        {
            int retryCount = 0;
            // sync runs at most four times: once at the start and once for each of three retries.
            // Trace with no connection: retryCount goes 0, 1, 2, 3, and the fourth pass breaks on
            // retryCount >= 3.
            while (true) {
                Mod1.sync(true);
                if (Mod1.overallConnected) {
                    break;
                }
                if (retryCount >= 3) {
                    retryCount = 0;
                    break;
                }
                retryCount++;
            }

            if (Mod1.overallConnected || Mod1.mySafeMode || Mod1.advancedMode) {
                if (ckbDLST.Checked) {
                    // Each field is sent as SelectedIndex + 1, so the first item becomes 1. For
                    // example, the third month item (index 2) is sent as 3. A combo box with no
                    // selection sends 0.
                    int startMonth = cbDSTS3.SelectedIndex + 1;
                    int startWeek = cbDSTS2.SelectedIndex + 1;
                    int startDay = cbDSTS1.SelectedIndex + 1;
                    int endMonth = cbDSTE3.SelectedIndex + 1;
                    int endWeek = cbDSTE2.SelectedIndex + 1;
                    int endDay = cbDSTE1.SelectedIndex + 1;
                    Mod1.setDST(startMonth, startWeek, startDay, endMonth, endWeek, endDay, true);
                }
                else {
                    // Six zeros are sent when the checkbox is clear, in place of a start and end
                    // rule.
                    Mod1.setDST(0, 0, 0, 0, 0, 0, true);
                }
            }
            else {
                if (lbLocation.Text.Contains("Local"))
                    Mod1.tMsgBox(Mod1.connectionError, false, 0, true, false);
                else
                    Mod1.tMsgBox(Mod1.lmConnectionError, false, 0, true, false);
            }
        }

        /// <summary>
        /// The static address, gateway address and gateway MAC fields, and their two lookup
        /// buttons, are enabled only while rbStatic is checked.
        /// </summary>
        private void rbStatic_CheckedChanged(object sender, EventArgs e)
        {
            if (rbStatic.Checked) {
                ipUnitIPAddress.Enabled = true;
                ipGatewayAddress.Enabled = true;
                miGatewayMACAddress.Enabled = true;
                btGetGatewayIP.Enabled = true;
                btGetGatewayMAC.Enabled = true;
            }
            else {
                btGetGatewayIP.Enabled = false;
                btGetGatewayMAC.Enabled = false;
                ipUnitIPAddress.Enabled = false;
                ipGatewayAddress.Enabled = false;
                miGatewayMACAddress.Enabled = false;
            }
        }

        private void cbDSTS1_KeyPress(object sender, KeyPressEventArgs e)
        {
            if (!"".Contains(Conversions.ToString(char.ToUpper(e.KeyChar)))) {
                e.Handled = true;
            }
        }

        private void cbDSTS2_KeyPress(object sender, KeyPressEventArgs e)
        {
            if (!"".Contains(Conversions.ToString(char.ToUpper(e.KeyChar)))) {
                e.Handled = true;
            }
        }

        private void cbDSTS3_KeyPress(object sender, KeyPressEventArgs e)
        {
            if (!"".Contains(Conversions.ToString(char.ToUpper(e.KeyChar)))) {
                e.Handled = true;
            }
        }

        private void cbDSTE1_KeyPress(object sender, KeyPressEventArgs e)
        {
            if (!"".Contains(Conversions.ToString(char.ToUpper(e.KeyChar)))) {
                e.Handled = true;
            }
        }

        private void cbDSTE2_KeyPress(object sender, KeyPressEventArgs e)
        {
            if (!"".Contains(Conversions.ToString(char.ToUpper(e.KeyChar)))) {
                e.Handled = true;
            }
        }

        private void cbDSTE3_KeyPress(object sender, KeyPressEventArgs e)
        {
            if (!"".Contains(Conversions.ToString(char.ToUpper(e.KeyChar)))) {
                e.Handled = true;
            }
        }

        private void tbBoxPort_KeyPress(object sender, KeyPressEventArgs e)
        {
            // Only the digits 0 to 9 and backspace pass through. Any other key is marked handled,
            // so the text box never receives it. The upper-casing has no effect on digits.
            if (!"1234567890".Contains(Conversions.ToString(char.ToUpper(e.KeyChar))) && Operators.CompareString(Conversions.ToString(e.KeyChar), "\b", false) != 0)
                e.Handled = true;
        }

        private void ReadMeToolStripMenuItem_Click(object sender, EventArgs e)
        {
            OpenPDF(1);
        }

        /// <summary>
        /// This needs a live connection. Safe mode and advanced mode do not open the form the way
        /// they allow the time settings. The form is shown before the MAC address is requested.
        /// </summary>
        private void btChangeVoiceChannels_Click(object sender, EventArgs e)
        {
            if (Mod1.overallConnected) {
                MyProject.Forms.changeVoiceChannels.Show();
                Mod1.getMACAdrdress();
            }
            else {
                Mod1.tMsgBox(Mod1.connectionError, false, 0, true, false);
            }
        }

        private void ExitToolStripMenuItem_Click(object sender, EventArgs e)
        {
            this.Close();
        }

        private void tbListPort_KeyPress(object sender, KeyPressEventArgs e)
        {
            if (!"1234567890".Contains(Conversions.ToString(char.ToUpper(e.KeyChar))) && Operators.CompareString(Conversions.ToString(e.KeyChar), "\b", false) != 0)
                e.Handled = true;
        }

        private void tbSourcePortSIP_KeyPress(object sender, KeyPressEventArgs e)
        {
            if (!"1234567890".Contains(Conversions.ToString(char.ToUpper(e.KeyChar))) && Operators.CompareString(Conversions.ToString(e.KeyChar), "\b", false) != 0)
                e.Handled = true;
        }

        private void cbDestPortSIP_KeyPress(object sender, KeyPressEventArgs e)
        {
            if (!"1234567890".Contains(Conversions.ToString(char.ToUpper(e.KeyChar))) && Operators.CompareString(Conversions.ToString(e.KeyChar), "\b", false) != 0)
                e.Handled = true;
        }

        /// <summary>
        /// The text is compared only once its length equals the length of Mod1.globalPassword.
        /// Shorter input does nothing, so no error appears while the user is still typing. The
        /// comparison is a binary, case-sensitive match.
        /// </summary>
        private void tbSIPDumpPassword_TextChanged(object sender, EventArgs e)
        {
            if (tbSIPDumpPassword.TextLength == Mod1.globalPassword.Length) {
                if (Operators.CompareString(tbSIPDumpPassword.Text, Mod1.globalPassword, false) == 0) {
                    if (!Mod1.advancedMode)
                        Mod1.tMsgBox("Unlocked.", true, 1000, true, false);
                    // After a match the password box is disabled so it can't be typed into again.
                    // The capture controls are enabled, "capture all" is selected and SIP
                    // monitoring is checked.
                    tbSIPDumpPassword.Enabled = false;
                    ndSIPDumpMins.Enabled = true;
                    btRCStart.Enabled = true;
                    btVoipPhonesDevices.Enabled = true;
                    btSIPCallData.Enabled = true;
                    rbCaptureAll.Enabled = true;
                    rbCaptureBootup.Enabled = true;
                    rbCaptureSIP.Enabled = true;
                    lbDumpStatus.Enabled = true;
                    btnSetSigFormat.Enabled = true;
                    rbCaptureAll.Checked = true;
                    btnSetDups.Enabled = true;
                    ndMultiPackets.Enabled = true;
                    ckbMonitorSIP.Checked = true;
                    if (rbCaptureAll.Checked)
                        ckbMonitorSIP.Enabled = true;
                    else
                        ckbMonitorSIP.Checked = false;
                }
                else {
                    // On a mismatch the text is selected so the next keystroke replaces it. That
                    // keeps the length at or below the password length for the next comparison.
                    Mod1.tMsgBox("Incorrect password.", true, 1000, true, false);
                    tbSIPDumpPassword.Focus();
                    tbSIPDumpPassword.SelectAll();
                }
            }
        }

        /// <summary>
        /// Toggles the capture on or off, choosing the direction from the label text: "Off" starts
        /// a capture, and any other text stops it. The label changes to "Running" only after the
        /// unit confirms the start. On the stop path it always ends as "Off".
        /// </summary>
        public void lbDumpStatus_Click(object sender, EventArgs e)
        {
            // During a boot capture, dumpingAllTraffic keeps the value it already had. Otherwise
            // it is true for the "all" or "SIP" capture choices and false for the boot choice.
            if (!Mod1.bootCapture) {
                if (rbCaptureAll.Checked || rbCaptureSIP.Checked)
                    Mod1.dumpingAllTraffic = true;
                else
                    Mod1.dumpingAllTraffic = false;
            }

            if (Operators.CompareString(lbDumpStatus.Text, "Off", false) == 0) {
                btRCStart.Enabled = true;
                MyProject.Forms.callFilter.btStart.Enabled = false;
                MyProject.Forms.callFilter.btStop.Enabled = true;
                MyProject.Forms.simFilter.btStartSIP.Enabled = false;
                MyProject.Forms.simFilter.btStopSIP.Enabled = true;
                rbCaptureAll.Enabled = false;
                rbCaptureSIP.Enabled = false;
                rbCaptureBootup.Enabled = false;
                btRCStop.Enabled = true;
                btRCStart.Enabled = false;
                btRCCancel.Enabled = true;
                // The progress bar range is 120, or 60 when Mod1.IsVertexG is set, and the
                // gateway-type form's bar mirrors it while that form is visible.
                pbSipDump.Maximum = 120;
                if (Mod1.IsVertexG) pbSipDump.Maximum = 60;
                pbSipDump.Value = 0;
                if (MyProject.Forms.FrmSIPGatewayType.Visible) {
                    MyProject.Forms.FrmSIPGatewayType.pbProgress.Maximum = pbSipDump.Maximum;
                    MyProject.Forms.FrmSIPGatewayType.pbProgress.Value = pbSipDump.Value;
                }
                if (Mod1.dumpingAllTraffic) {
                    pbSipDump.Maximum = 120;
                    if (Mod1.IsVertexG) pbSipDump.Maximum = 60;
                    pbSipDump.Value = 0;
                    if (MyProject.Forms.FrmSIPGatewayType.Visible) {
                        MyProject.Forms.FrmSIPGatewayType.pbProgress.Maximum = pbSipDump.Maximum;
                        MyProject.Forms.FrmSIPGatewayType.pbProgress.Value = pbSipDump.Value;
                    }
                }

                Mod1.sync(true);
                // The start command is sent when the unit is connected or when debugging is on.
                // Otherwise the user only sees a failure message, unless debugging is on.
                if (Mod1.overallConnected || Mod1.debugging) {
                    // mySafeMode is true only while the menu item's Checked value changes. Any
                    // code that reacts to that change sees safe mode set during that moment and
                    // cleared afterwards.
                    Mod1.mySafeMode = true;
                    CallMonitoringToolStripMenuItem.Checked = false;
                    Mod1.mySafeMode = false;
                    Mod1.waitFor(800);
                    Mod1.udpConnect("", "");
                    Mod1.settingThis = "startingDump";
                    // dumpStopped is set to true before the start command goes out, and the loop
                    // below waits for it to be cleared. The loop can only end early if dumpStopped
                    // is changed elsewhere while waitFor runs.
                    Mod1.dumpStopped = true;
                    Mod1.dumpStartArray = new byte[] { 0x04, 0x57 };
                    Mod1.udpSendMessageWByteArray("^^VxWSIPD", Mod1.dumpStartArray);
                    Mod1.udpDisconnect();
                    int loopCount = 0;
                    if (!Mod1.mySafeMode && !Mod1.runningSetupWizard)
                        Mod1.tMsgBox("Starting...Please wait.", false, 0, false, false);
                    // This polls up to 6 times at 500 ms, so the unit has about 3 seconds to
                    // confirm the start.
                    for (; Mod1.dumpStopped && loopCount < 6; loopCount++) {
                        Mod1.waitFor(500);
                    }
                    if (MyProject.Forms.timerMsgbox.Visible)
                        MyProject.Forms.timerMsgbox.Close();

                    // The countdown is 120 seconds only when capturing all traffic on a unit that
                    // is not IsVertexG. Every other case gets 60 seconds.
                    if (!Mod1.dumpStopped) {
                        if (Mod1.dumpingAllTraffic && !Mod1.IsVertexG)
                            Mod1.sipTimerTimeLeft = 120;
                        else
                            Mod1.sipTimerTimeLeft = 60;
                        mySipTimer.Start();
                        Mod1.sipDumpRunning = true;
                        // The filter forms' status labels copy the current callFilterActive and
                        // simFilterActive flags, showing green text for active and dark red for
                        // inactive.
                        if (Mod1.callFilterActive) {
                            MyProject.Forms.callFilter.lbCallFilterActive.Text = "Active";
                            MyProject.Forms.callFilter.lbCallFilterActive.ForeColor = Color.Green;
                        }
                        else {
                            MyProject.Forms.callFilter.lbCallFilterActive.Text = "Not Active";
                            MyProject.Forms.callFilter.lbCallFilterActive.ForeColor = Color.DarkRed;
                        }
                        if (Mod1.simFilterActive) {
                            MyProject.Forms.simFilter.lbSIMFilterActive.Text = "Active";
                            MyProject.Forms.simFilter.lbSIMFilterActive.ForeColor = Color.Green;
                        }
                        else {
                            MyProject.Forms.simFilter.lbSIMFilterActive.Text = "Not Active";
                            MyProject.Forms.simFilter.lbSIMFilterActive.ForeColor = Color.DarkRed;
                        }
                        lbDumpStatus.Text = "Running";
                    }
                    else {
                        if (!Mod1.debugging)
                            Mod1.tMsgBox("Dump could not be started. Please try again.", true, 3000, true, false);
                    }
                }
                else {
                    if (!Mod1.debugging)
                        Mod1.tMsgBox("Dump could not be started. Please try again.", true, 3000, true, false);
                }
            }
            else {
                // The stop path restores the start controls first and zeroes the timer's remaining
                // seconds before it sends the stop command.
                btRCStart.Enabled = true;
                btRCCancel.Enabled = false;
                btRCStop.Enabled = false;
                rbCaptureAll.Enabled = true;
                rbCaptureSIP.Enabled = true;
                rbCaptureBootup.Enabled = true;
                MyProject.Forms.callFilter.btStart.Enabled = true;
                MyProject.Forms.callFilter.btStop.Enabled = false;
                MyProject.Forms.simFilter.btStartSIP.Enabled = true;
                MyProject.Forms.simFilter.btStopSIP.Enabled = false;
                Mod1.sipTimerTimeLeft = 0;
                Mod1.waitFor(800);
                Mod1.udpConnect("", "");
                Mod1.settingThis = "stoppingDump";
                // This mirrors the start handshake. dumpStopped is cleared before a different
                // two-byte payload is sent, and the loop waits up to about 3 seconds for it to
                // become true.
                Mod1.dumpStopped = false;
                Mod1.dumpStartArray = new byte[2];
                Mod1.udpSendMessageWByteArray("^^VxWSIPD", Mod1.dumpStartArray);
                Mod1.udpDisconnect();
                int loopCount = 0;
                if (!Mod1.mySafeMode && !Mod1.runningSetupWizard && !Mod1.rebootingFromBadBoot)
                    Mod1.tMsgBox("Stopping...Please wait.", false, 0, false, false);
                for (; !Mod1.dumpStopped && loopCount < 6; loopCount++) {
                    Mod1.waitFor(500);
                }
                if (MyProject.Forms.timerMsgbox.Visible)
                    MyProject.Forms.timerMsgbox.Close();
                // If no stop was confirmed outside safe mode, a longer message is shown. After a 1
                // second pause, sync is called to re-establish the connection.
                if (!Mod1.dumpStopped && !Mod1.mySafeMode) {
                    if (!Mod1.rebootingFromBadBoot && !Mod1.debugging)
                        Mod1.tMsgBox("Dump unable to stop. Please wait until VCT has established new connection...", true, 6000, false, false);
                    while (Mod1.sipTimerTimeLeft != 0 && MyProject.Forms.timerMsgbox.Visible)
                        Mod1.waitFor(100);
                    Mod1.waitFor(1000);
                    Mod1.sync(true);
                }
                // The menu item is re-checked with the same brief safe-mode window used on the
                // start path.
                Mod1.mySafeMode = true;
                CallMonitoringToolStripMenuItem.Checked = true;
                Mod1.mySafeMode = false;
                lbDumpStatus.Text = "Off";
                // Both filter flags are cleared here, so the label updates below always show "Not
                // Active" in dark red.
                Mod1.callFilterActive = false;
                Mod1.simFilterActive = false;
                if (Mod1.callFilterActive) {
                    MyProject.Forms.callFilter.lbCallFilterActive.Text = "Active";
                    MyProject.Forms.callFilter.lbCallFilterActive.ForeColor = Color.Green;
                }
                else {
                    MyProject.Forms.callFilter.lbCallFilterActive.Text = "Not Active";
                    MyProject.Forms.callFilter.lbCallFilterActive.ForeColor = Color.DarkRed;
                }
                if (Mod1.simFilterActive) {
                    MyProject.Forms.simFilter.lbSIMFilterActive.Text = "Active";
                    MyProject.Forms.simFilter.lbSIMFilterActive.ForeColor = Color.Green;
                }
                else {
                    MyProject.Forms.simFilter.lbSIMFilterActive.Text = "Not Active";
                    MyProject.Forms.simFilter.lbSIMFilterActive.ForeColor = Color.DarkRed;
                }
            }
        }

        /// <summary>
        /// The routing editor is shown and its grid refreshed from the current data before it takes
        /// focus. The send button is enabled at that point, whether or not the user makes any
        /// edits.
        /// </summary>
        private void btEditRoutingTable_Click(object sender, EventArgs e)
        {
            MyProject.Forms.editGroupRouting.Show();
            MyProject.Forms.editGroupRouting.updateDGV();
            MyProject.Forms.editGroupRouting.Focus();
            btSendGRData.Enabled = true;
        }

        /// <summary>
        /// Writes Mod1.grEntries routing entries into byteArrayToSend, starting at currentSpot,
        /// then sends everything from index 0 up to the last byte written. Any bytes the caller
        /// placed before currentSpot are sent unchanged. The buffer must be large enough, or a
        /// write throws IndexOutOfRangeException.
        /// </summary>
        private void saveSR(byte[] byteArrayToSend, int currentSpot)
        {
            // The entry count takes one byte, so a count above 255 wraps, because the cast is
            // unchecked.
            byteArrayToSend[currentSpot] = (byte)Mod1.grEntries;
            currentSpot += 1;
            for (int i = 0; i <= Mod1.grEntries - 1; i++) {
                byte[] stationNameBytes = Encoding.ASCII.GetBytes(Mod1.grData[i].stationName);
                string[] comIPOctet = Mod1.grData[i].comIP.Split(new char[] { '.' });
                byte[] comIPBytes = new byte[4];
                comIPBytes[0] = (byte)int.Parse(comIPOctet[0].Trim());
                comIPBytes[1] = (byte)int.Parse(comIPOctet[1].Trim());
                comIPBytes[2] = (byte)int.Parse(comIPOctet[2].Trim());
                comIPBytes[3] = (byte)int.Parse(comIPOctet[3].Trim());
                // The MAC must have six dash-separated hex pairs. For example, "0A-1B-2C-3D-4E-5F"
                // gives 0x0A through 0x5F.
                string[] phoneMACIndex = Mod1.grData[i].phoneMAC.Split(new char[] { '-' });
                byte[] phoneMACBytes = new byte[6];
                phoneMACBytes[0] = (byte)Convert.ToInt32(phoneMACIndex[0].Trim(), 16);
                phoneMACBytes[1] = (byte)Convert.ToInt32(phoneMACIndex[1].Trim(), 16);
                phoneMACBytes[2] = (byte)Convert.ToInt32(phoneMACIndex[2].Trim(), 16);
                phoneMACBytes[3] = (byte)Convert.ToInt32(phoneMACIndex[3].Trim(), 16);
                phoneMACBytes[4] = (byte)Convert.ToInt32(phoneMACIndex[4].Trim(), 16);
                phoneMACBytes[5] = (byte)Convert.ToInt32(phoneMACIndex[5].Trim(), 16);
                byte[] phoneIDBytes = Encoding.ASCII.GetBytes(Mod1.grData[i].phoneID);
                // Each entry is 35 bytes: a 10-byte name, 4 address bytes, 6 MAC bytes and a
                // 15-byte phone ID. Text fields are zero-padded on the right. A name of 10 bytes
                // or more gets no padding and is written in full.
                for (int j = 0; j <= stationNameBytes.Length - 1; j++) {
                    byteArrayToSend[currentSpot] = stationNameBytes[j];
                    currentSpot += 1;
                }
                if (!(stationNameBytes.Length == 10)) {
                    // The padding count is 10 minus the name length. A 7-byte name gets 3 zero
                    // bytes.
                    for (int j = 0; j <= 10 - stationNameBytes.Length - 1; j++) {
                        byteArrayToSend[currentSpot] = 0;
                        currentSpot += 1;
                    }
                }
                for (int j = 0; j <= 3; j++) {
                    byteArrayToSend[currentSpot] = comIPBytes[j];
                    currentSpot += 1;
                }
                for (int j = 0; j <= 5; j++) {
                    byteArrayToSend[currentSpot] = phoneMACBytes[j];
                    currentSpot += 1;
                }
                for (int j = 0; j <= phoneIDBytes.Length - 1; j++) {
                    byteArrayToSend[currentSpot] = phoneIDBytes[j];
                    currentSpot += 1;
                }
                // The phone ID is padded the same way, to 15 bytes. A 12-byte ID gets 3 zeros.
                if (!(phoneIDBytes.Length == 15)) {
                    for (int j = 0; j <= 15 - phoneIDBytes.Length - 1; j++) {
                        byteArrayToSend[currentSpot] = 0;
                        currentSpot += 1;
                    }
                }
            }
            // The message length equals currentSpot. For example, with the count at index 8 and
            // two entries, currentSpot ends at 9 + 2 × 35 = 79.
            byte[] endAMessage = new byte[currentSpot - 1 + 1];
            for (int i = 0; i <= endAMessage.Length - 1; i++)
                endAMessage[i] = byteArrayToSend[i];
            Mod1.showRefreshingResponse();
            // overallConnected, savedSRData and settingThis are changed before the datagram goes
            // out, so they already hold their new values by the time any reply is handled.
            Mod1.overallConnected = false;
            Mod1.savedSRData = false;
            Mod1.settingThis = "stationRouting";
            // The bytes from index 8 onward are kept in Mod1.srDataSent. Bytes 0 to 7 of the
            // message are not included.
            byte[] srDataToSend = new byte[endAMessage.Length - 8 + 1];
            for (int i = 8; i <= endAMessage.Length - 1; i++)
                srDataToSend[i - 8] = endAMessage[i];
            Mod1.srDataSent = srDataToSend;
            Mod1.udpConnect("", "");
            Mod1.udpSendMessageWByteArray("^", endAMessage);
            Mod1.udpDisconnect();
        }

        /// <summary>
        /// Does the same as saveSR, but uses Mod1.VGgrEntries and VGgrData and leaves out the phone
        /// ID. Each entry is therefore 20 bytes: a 10-byte padded name, 4 address bytes and 6 MAC
        /// bytes.
        /// </summary>
        private void saveSRVG(byte[] byteArrayToSend, int currentSpot)
        {
            byteArrayToSend[currentSpot] = (byte)Mod1.VGgrEntries;
            currentSpot += 1;
            for (int i = 0; i <= Mod1.VGgrEntries - 1; i++) {
                byte[] stationNameBytes = Encoding.ASCII.GetBytes(Mod1.VGgrData[i].stationName);
                string[] comIPOctet = Mod1.VGgrData[i].comIP.Split(new char[] { '.' });
                byte[] comIPBytes = new byte[4];
                comIPBytes[0] = (byte)int.Parse(comIPOctet[0].Trim());
                comIPBytes[1] = (byte)int.Parse(comIPOctet[1].Trim());
                comIPBytes[2] = (byte)int.Parse(comIPOctet[2].Trim());
                comIPBytes[3] = (byte)int.Parse(comIPOctet[3].Trim());
                string[] phoneMACIndex = Mod1.VGgrData[i].phoneMAC.Split(new char[] { '-' });
                byte[] phoneMACBytes = new byte[6];
                phoneMACBytes[0] = (byte)Convert.ToInt32(phoneMACIndex[0].Trim(), 16);
                phoneMACBytes[1] = (byte)Convert.ToInt32(phoneMACIndex[1].Trim(), 16);
                phoneMACBytes[2] = (byte)Convert.ToInt32(phoneMACIndex[2].Trim(), 16);
                phoneMACBytes[3] = (byte)Convert.ToInt32(phoneMACIndex[3].Trim(), 16);
                phoneMACBytes[4] = (byte)Convert.ToInt32(phoneMACIndex[4].Trim(), 16);
                phoneMACBytes[5] = (byte)Convert.ToInt32(phoneMACIndex[5].Trim(), 16);
                for (int j = 0; j <= stationNameBytes.Length - 1; j++) {
                    byteArrayToSend[currentSpot] = stationNameBytes[j];
                    currentSpot += 1;
                }
                if (!(stationNameBytes.Length == 10)) {
                    for (int j = 0; j <= 10 - stationNameBytes.Length - 1; j++) {
                        byteArrayToSend[currentSpot] = 0;
                        currentSpot += 1;
                    }
                }
                for (int j = 0; j <= 3; j++) {
                    byteArrayToSend[currentSpot] = comIPBytes[j];
                    currentSpot += 1;
                }
                for (int j = 0; j <= 5; j++) {
                    byteArrayToSend[currentSpot] = phoneMACBytes[j];
                    currentSpot += 1;
                }
            }
            // With the count at index 8 and three entries, currentSpot ends at 9 + 3 × 20 = 69,
            // which is the length of the message sent.
            byte[] endAMessage = new byte[currentSpot - 1 + 1];
            for (int i = 0; i <= endAMessage.Length - 1; i++)
                endAMessage[i] = byteArrayToSend[i];
            Mod1.showRefreshingResponse();
            Mod1.overallConnected = false;
            Mod1.savedSRData = false;
            Mod1.settingThis = "stationRouting";
            byte[] srDataToSend = new byte[endAMessage.Length - 8 + 1];
            for (int i = 8; i <= endAMessage.Length - 1; i++)
                srDataToSend[i - 8] = endAMessage[i];
            Mod1.srDataSent = srDataToSend;
            Mod1.udpConnect("", "");
            Mod1.udpSendMessageWByteArray("^", endAMessage);
            Mod1.udpDisconnect();
        }

        /// <summary>
        /// Appends the previous and current routing entries to Mod1.transfersLog as readable lines,
        /// then makes the current data the new baseline for the next comparison.
        /// </summary>
        private void tlStationRouting()
        {
            Mod1.transfersLog += "--------------PASSED-------------";
            Mod1.transfersLog += "----Old Station Routing Data----\r";
            for (int i = 0; i <= Mod1.grEntriesOld - 1; i++) {
                Mod1.transfersLog += "Entry: " + Mod1.grDataOld[i].stationName + "\r";
                Mod1.transfersLog += "ComIP: " + Mod1.grDataOld[i].comIP + "\r";
                Mod1.transfersLog += "Phone Mac: " + Mod1.grDataOld[i].phoneMAC + "\r";
                Mod1.transfersLog += "Phone ID: " + Mod1.grDataOld[i].phoneID + "\r";
                Mod1.transfersLog += "----------------------\r";
            }
            Mod1.transfersLog += "-------------------------------\r";
            Mod1.transfersLog += "----New Station Routing Data----\r";
            for (int i = 0; i <= Mod1.grEntries - 1; i++) {
                Mod1.transfersLog += "Entry: " + Mod1.grData[i].stationName + "\r";
                Mod1.transfersLog += "ComIP: " + Mod1.grData[i].comIP + "\r";
                Mod1.transfersLog += "Phone Mac: " + Mod1.grData[i].phoneMAC + "\r";
                Mod1.transfersLog += "Phone ID: " + Mod1.grData[i].phoneID + "\r";
                Mod1.transfersLog += "----------------------\r";
            }
            // The copy covers a fixed number of slots regardless of the entry count: indexes 0 to
            // 19, or 0 to 59 when IsVertexX or IsVertexF is set. Both grData and grDataOld must
            // have at least that many slots.
            Mod1.grEntriesOld = Mod1.grEntries;
            int iCount = 19;
            if (Mod1.IsVertexX || Mod1.IsVertexF)
                iCount = 59;
            for (int index = 0; index <= iCount; index++) {
                Mod1.grDataOld[index].stationName = Mod1.grData[index].stationName;
                Mod1.grDataOld[index].comIP = Mod1.grData[index].comIP;
                Mod1.grDataOld[index].phoneMAC = Mod1.grData[index].phoneMAC;
                Mod1.grDataOld[index].phoneID = Mod1.grData[index].phoneID;
            }
        }

        /// <summary>
        /// Does the same as tlStationRouting for the VG routing arrays, except that the phone ID is
        /// logged but not copied into the old data.
        /// </summary>
        private void tlStationRoutingVG()
        {
            Mod1.transfersLog += "--------------PASSED-------------";
            Mod1.transfersLog += "----Old Station Routing Data----\r";
            for (int i = 0; i <= Mod1.VGgrEntriesOld - 1; i++) {
                Mod1.transfersLog += "Entry: " + Mod1.VGgrDataOld[i].stationName + "\r";
                Mod1.transfersLog += "ComIP: " + Mod1.VGgrDataOld[i].comIP + "\r";
                Mod1.transfersLog += "Phone Mac: " + Mod1.VGgrDataOld[i].phoneMAC + "\r";
                Mod1.transfersLog += "Phone ID: " + Mod1.VGgrDataOld[i].phoneID + "\r";
                Mod1.transfersLog += "----------------------\r";
            }
            Mod1.transfersLog += "-------------------------------\r";
            Mod1.transfersLog += "----New Station Routing Data----\r";
            for (int i = 0; i <= Mod1.VGgrEntries - 1; i++) {
                Mod1.transfersLog += "Entry: " + Mod1.VGgrData[i].stationName + "\r";
                Mod1.transfersLog += "ComIP: " + Mod1.VGgrData[i].comIP + "\r";
                Mod1.transfersLog += "Phone Mac: " + Mod1.VGgrData[i].phoneMAC + "\r";
                Mod1.transfersLog += "Phone ID: " + Mod1.VGgrData[i].phoneID + "\r";
                Mod1.transfersLog += "----------------------\r";
            }
            // This copy loop is bounded by VGgrEntries rather than a fixed slot count, and its
            // upper bound is inclusive.
            Mod1.VGgrEntriesOld = Mod1.VGgrEntries;
            for (int index = 0; index <= Mod1.VGgrEntries; index++) {
                Mod1.VGgrDataOld[index].stationName = Mod1.VGgrData[index].stationName;
                Mod1.VGgrDataOld[index].comIP = Mod1.VGgrData[index].comIP;
                Mod1.VGgrDataOld[index].phoneMAC = Mod1.VGgrData[index].phoneMAC;
            }
        }
    }
}
