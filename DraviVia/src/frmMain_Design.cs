/*
 * Handles the main form's menu, button and field events: it opens the log, call record, manual,
 * ping and about windows, checks, loads from and saves to a unit through Mod1's UDP helpers, turns
 * on a section's Set button when its edited values differ from those last loaded, and starts raw
 * packet captures. The handlers share state held in Mod1, such as overallConnected, the slData
 * now/old pairs and the savingAll flags, and they call Mod1 in a fixed order with timed waits
 * between network steps. Save All runs the per-section Set handlers in turn. It then counts any
 * section button still enabled as a section that did not save.
 */
using System;
using System.Drawing;
using System.Runtime.CompilerServices;
using System.Windows.Forms;
using DraviVia.My;
using IPControlsClass;
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;

namespace DraviVia
{
    public partial class frmMain : Form
    {
        /// <summary>
        /// Puts the current session's log text into the shared viewer, replacing whatever that
        /// window showed before, so today's log and a previous log reuse one window.
        /// </summary>
        private void ViewTodaysLogToolStripMenuItem_Click(object sender, EventArgs e)
        {
            MyProject.Forms.TransfersLogView.Show();
            MyProject.Forms.TransfersLogView.Focus();
            MyProject.Forms.TransfersLogView.rtbTransfersLog.Text = Mod1.transfersLog;
        }

        private void ViewPreviousLogToolStripMenuItem_Click(object sender, EventArgs e)
        {
            // Runs before the viewer is filled, so that the loadedTransfersLog value read below
            // reflects this call.
            Mod1.transfersLogOpen();
            MyProject.Forms.TransfersLogView.Show();
            MyProject.Forms.TransfersLogView.Focus();
            MyProject.Forms.TransfersLogView.rtbTransfersLog.Text = Mod1.loadedTransfersLog;
        }

        private void CallRecordsToolStripMenuItem_Click(object sender, EventArgs e)
        {
            // Call records need monitoring, so the menu item is clicked through PerformClick to
            // run its own handler. It is clicked only when unchecked, so monitoring that is
            // already active is not clicked again.
            if (!CallMonitoringToolStripMenuItem.Checked)
                CallMonitoringToolStripMenuItem.PerformClick();
            MyProject.Forms.CallRecords.Show();
            MyProject.Forms.CallRecords.Focus();
            // Restores the window if it was minimized, so Show and Focus actually bring it into
            // view.
            MyProject.Forms.CallRecords.WindowState = FormWindowState.Normal;
        }

        /// <summary>
        /// Probes the unit at Mod1.boxIP and reports one of three outcomes on the log window:
        /// Responded, No Response or Load/Sync Error. Each outcome is labelled with the matching
        /// location-list name, or with "Local Unit" plus the IP.
        /// </summary>
        private void btConnect_Click(object sender, EventArgs e)
        {
            bool found = false;
            checked
            {
                int index = 0;
                int lastEntry = Mod1.lmEntries - 1;
                // Linear scan over the first lmEntries entries, where the first exact,
                // case-sensitive IP match wins. With lmEntries at 0 the loop body never runs and
                // found stays false. For example, if boxIP equals lmData[2].ip, the loop stops at
                // i = 2 and that entry's name is used.
                for (int i = 0; i <= lastEntry; ++i)
                {
                    if (!Operators.CompareString(Mod1.boxIP, Mod1.lmData[i].ip, false).Equals(0)) continue;
                    index = i;
                    found = true;
                    break;
                }

                if (found)
                    MyProject.Forms.LogWindow.setLocation("Location: " + Mod1.lmData[index].name + " - Refreshing...",
                        false);
                else
                    MyProject.Forms.LogWindow.setLocation("Location: Local Unit - Refreshing...", false);
                // Cleared before the probe, so that a true value after the wait comes from this
                // probe and not from an earlier connection.
                Mod1.overallConnected = false;
                Mod1.udpConnect("", "");
                Mod1.xLoadReady = "sync";
                Mod1.udpSendMessage("^^VxX");
                Mod1.udpDisconnect();
                // Gives the unit 500 ms to answer before overallConnected and loadSyncError are
                // read below.
                Mod1.waitFor(500);
                // A load/sync error takes precedence over the connection flag. Only when no such
                // error is set does overallConnected choose between Responded and No Response.
                if (!Mod1.loadSyncError)
                {
                    if (Mod1.overallConnected)
                    {
                        if (found)
                            MyProject.Forms.LogWindow.setLocation(
                                "Location: " + Mod1.lmData[index].name + "                                Last Command: Responded",
                                false);
                        else
                            MyProject.Forms.LogWindow.setLocation(
                                "Location: Local Unit:" + Mod1.boxIP + "                           Last Command: Responded",
                                false);
                    }
                    else if (found)
                        MyProject.Forms.LogWindow.setLocation(
                            "Location: " + Mod1.lmData[index].name +
                            "                                Last Command: No Response", false);
                    else
                        MyProject.Forms.LogWindow.setLocation(
                            "Location: Local Unit:" + Mod1.boxIP + "                           Last Command: No Response",
                            false);
                }
                else if (found)
                    MyProject.Forms.LogWindow.setLocation(
                        "Location: " + Mod1.lmData[index].name + "                                Last Command: Load/Sync Error",
                        false);
                else
                    MyProject.Forms.LogWindow.setLocation(
                        "Location: Local Unit:" + Mod1.boxIP +
                        "                            Last Command: Load/Sync Error", false);
            }
        }

        /// <summary>
        /// Loads every setting from the unit. sync(true) runs first to refresh the connection
        /// state. The download runs only if that left overallConnected true or safe mode is on, and
        /// sync(false) closes the sequence.
        /// </summary>
        public void btLoadFromUnit_Click(object sender, EventArgs e)
        {
            Mod1.sync(true);
            if (Mod1.overallConnected || Mod1.mySafeMode)
            {
                Mod1.showRefreshingResponse();
                // The two fixed waits separate the status displays from the download and give it
                // time to finish before sync(false).
                Mod1.waitFor(1200);
                Mod1.showNoResponse();
                Mod1.downloadAll();
                Mod1.waitFor(1000);
                Mod1.sync(false);
            }
            else if (lbLocation.Text.Contains("Local"))
                Mod1.tMsgBox(Mod1.connectionError, false, 0, true, false);
            else
                Mod1.tMsgBox(Mod1.lmConnectionError, false, 0, true, false);
        }

        /// <summary>
        /// Saves all sections by running each section's Set handler in a fixed order with fixed
        /// waits. Afterwards, any Set button still enabled is counted as a failed section.
        /// </summary>
        private void btSaveAllToUnit_Click(object sender, EventArgs e)
        {
            Mod1.sync(true);
            if (Mod1.overallConnected || Mod1.mySafeMode)
            {
                // While a backup save is running, both the wait message and its later closing are
                // skipped.
                if (!Mod1.savingPjBackup)
                    Mod1.tMsgBox("Saving all. Please wait...", false, 0, false, false);
                // Stays true for the whole sequence and is cleared at the end on both the success
                // and the error path, so other code can tell a Save All run from a single-section
                // save.
                Mod1.savingAll = true;
                // Data formatting goes first and gets the longest pause (5000 ms). The other
                // sections follow with 1000–4000 ms between them, about 16 seconds of waiting in
                // all.
                btSetDataFormatting_Click(RuntimeHelpers.GetObjectValue(sender), e);
                Mod1.waitFor(5000);
                MyProject.Forms.LogWindow.disableButtons();
                btSetUnitNumber_Click(RuntimeHelpers.GetObjectValue(sender), e);
                Mod1.waitFor(2000);
                btSetIPSettings_Click(RuntimeHelpers.GetObjectValue(sender), e);
                Mod1.waitFor(2000);
                btSetDST_Click(RuntimeHelpers.GetObjectValue(sender), e);
                Mod1.waitFor(2000);
                btSendGRData_Click(RuntimeHelpers.GetObjectValue(sender), e);
                Mod1.waitFor(4000);
                btSetTimeOffset_Click(RuntimeHelpers.GetObjectValue(sender), e);
                Mod1.waitFor(1000);
                if (!Mod1.savingPjBackup)
                    if ((MyProject.Forms.timerMsgbox).Visible)
                        (MyProject.Forms.timerMsgbox).Close();
                MyProject.Forms.LogWindow.disableButtons();
                // Gathers the names of failed sections, each ending in a carriage return. For
                // example, if the IP Settings and DST buttons are still enabled, the text becomes
                // "IP Settings\rDaylight Savings Time\r". The checks run in a different order from
                // the sends above.
                string failedItems = "";
                bool hasErrors = false;
                if (btSetUnitNumber.Enabled)
                {
                    hasErrors = true;
                    failedItems += "Unit Number\r";
                }

                if (btSetIPSettings.Enabled)
                {
                    hasErrors = true;
                    failedItems += "IP Settings\r";
                }

                if (btSetTimeOffset.Enabled)
                {
                    hasErrors = true;
                    failedItems += "Time Offset\r";
                }

                if (btSetDST.Enabled)
                {
                    hasErrors = true;
                    failedItems += "Daylight Savings Time\r";
                }

                if (btSetDataFormatting.Enabled)
                {
                    hasErrors = true;
                    failedItems += "Data Formatting\r";
                }

                if (btSendGRData.Enabled)
                {
                    hasErrors = true;
                    failedItems += "Station Routing\r";
                }

                if (!hasErrors)
                {
                    Mod1.tMsgBox("All changes saved correctly.", true, 1000, true, false);
                }
                else
                {
                    // The error flag is set even when pjFormatting suppresses the message box, so
                    // callers can still detect the failure.
                    Mod1.savingAllError = true;
                    if (!Mod1.pjFormatting)
                        Microsoft.VisualBasic.Interaction.MsgBox("Below are the items that did not save correctly: \r\r" + failedItems,
                            MsgBoxStyle.OkOnly, "Errors While Saving.");
                }

                Mod1.savingAll = false;
            }
            else
            {
                // Without a connection, nothing is sent. The run is flagged as an error and
                // savingAll is cleared straight away.
                Mod1.savingAllError = true;
                Mod1.savingAll = false;
                if (lbLocation.Text.Contains("Local"))
                    Mod1.tMsgBox(Mod1.connectionError, false, 0, true, false);
                else
                    Mod1.tMsgBox(Mod1.lmConnectionError, false, 0, true, false);
            }
        }

        /// <summary>
        /// Behind a password, forces the connected flag on and enables every Set button and time
        /// server field, whether or not any values were edited. Any input that does not match
        /// globalPassword exactly (case-sensitive) returns without changing anything.
        /// </summary>
        private void EnableAllButtonsToolStripMenuItem_Click(object sender, EventArgs e)
        {
            string password = Microsoft.VisualBasic.Interaction.InputBox("Enter password:", "Locked");
            if (!Operators.CompareString(password, Mod1.globalPassword, false).Equals(0))
                return;
            Mod1.overallConnected = true;
            btSetUnitNumber.Enabled = true;
            btSetIPSettings.Enabled = true;
            btSetTimeOffset.Enabled = true;
            btSetDST.Enabled = true;
            // The unlock button's caption becomes "Lock" to match the now-editable time server
            // fields.
            btUnlockTimeServers.Text = "Lock";
            btSetTimeServers.Enabled = true;
            tbTimeServer1.Enabled = true;
            tbTimeServer2.Enabled = true;
            tbTimeServer3.Enabled = true;
            tbTimeServer4.Enabled = true;
            btSetDataFormatting.Enabled = true;
            btSendGRData.Enabled = true;
        }

        private void lbLocation_Click(object sender, EventArgs e)
        {
            // Clicking the location label reruns the same sync(true) refresh that the load and
            // save handlers start with.
            Mod1.sync(true);
        }

        /// <summary>
        /// Opens the manual window at a page. The object argument is converted with
        /// Conversions.ToInteger, so numeric strings also work. It always returns null.
        /// </summary>
        public object OpenPDF(object page)
        {
            MyProject.Forms.frmManual.Show();
            MyProject.Forms.frmManual.GotoPage(Conversions.ToInteger(page));
            return null;
        }

        private void MainHelp_Click(object sender, EventArgs e)
        {
            // Each help icon passes a fixed manual page for its tab: 14, 16, 17, 19 and 23.
            OpenPDF(14);
        }

        private void TimeHelp_Click(object sender, EventArgs e) => OpenPDF(16);

        private void DataOutputHelp_Click(object sender, EventArgs e) => OpenPDF(17);

        private void StationRoutingHelp_Click(object sender, EventArgs e)
        {
            OpenPDF(19);
        }

        private void AdvancedHelp_Click(object sender, EventArgs e) => OpenPDF(23);

        private void AboutToolStripMenuItem_Click(object sender, EventArgs e)
        {
            MyProject.Forms.AboutBox.Show();
            MyProject.Forms.AboutBox.Focus();
        }

        private void MainHelp_MouseHover(object sender, EventArgs e)
        {
            // The tooltip text is attached when the pointer hovers rather than at form setup. The
            // other help icons follow the same pattern.
            tt.SetToolTip(MainHelp, "Help - Main Tab");
        }

        private void TimeHelp_MouseHover(object sender, EventArgs e)
        {
            tt.SetToolTip(TimeHelp, "Help - Time Tab");
        }

        private void DataOutputHelp_MouseHover(object sender, EventArgs e)
        {
            tt.SetToolTip(DataOutputHelp, "Help - Data Output Tab");
        }

        private void StationRoutingHelp_MouseHover(object sender, EventArgs e)
        {
            tt.SetToolTip(StationRoutingHelp, "Help - Station Routing Tab");
        }

        private void AdvancedHelp_MouseHover(object sender, EventArgs e)
        {
            tt.SetToolTip(AdvancedHelp, "Help - Advanced Tab");
        }

        /// <summary>
        /// Records DHCP as "Y" in slData[9]. The IP Settings button is then enabled and highlighted
        /// pale yellow (255, 255, 192) only if any of slData 9, 6, 10 or 11 differs from its loaded
        /// value. The | operator evaluates all four comparisons without short-circuiting.
        /// </summary>
        private void rbDHCP_Click(object sender, EventArgs e)
        {
            Mod1.slData[9].now = "Y";
            if (!(Operators.CompareString(Mod1.slData[9].now, Mod1.slData[9].old, false) != 0 |
                  Operators.CompareString(Mod1.slData[6].now, Mod1.slData[6].old, false) != 0 |
                  Operators.CompareString(Mod1.slData[10].now, Mod1.slData[10].old, false) != 0 |
                  Operators.CompareString(Mod1.slData[11].now, Mod1.slData[11].old, false) != 0))
            {
                btSetIPSettings.Enabled = false;
                btSetIPSettings.BackColor = Color.Transparent;
            }
            else
            {
                btSetIPSettings.Enabled = true;
                btSetIPSettings.BackColor = Color.FromArgb(byte.MaxValue, byte.MaxValue, 192);
            }
        }

        /// <summary>
        /// Mirror of the DHCP handler with "N". Worked example: the loaded old value is "N".
        /// Clicking DHCP makes now "Y", which enables the button. Clicking Static sets now back to
        /// "N", and if fields 6, 10 and 11 are unchanged, the button is disabled and made
        /// transparent again.
        /// </summary>
        private void rbStatic_Click(object sender, EventArgs e)
        {
            Mod1.slData[9].now = "N";
            if (!(Operators.CompareString(Mod1.slData[9].now, Mod1.slData[9].old, false) != 0 |
                  Operators.CompareString(Mod1.slData[6].now, Mod1.slData[6].old, false) != 0 |
                  Operators.CompareString(Mod1.slData[10].now, Mod1.slData[10].old, false) != 0 |
                  Operators.CompareString(Mod1.slData[11].now, Mod1.slData[11].old, false) != 0))
            {
                btSetIPSettings.Enabled = false;
                btSetIPSettings.BackColor = Color.Transparent;
            }
            else
            {
                btSetIPSettings.Enabled = true;
                btSetIPSettings.BackColor = Color.FromArgb(byte.MaxValue, byte.MaxValue, 192);
            }
        }

        private void ipUnitIPAddress_ipTextChanged()
        {
            Mod1.slData[6].now = ipUnitIPAddress.Text;
            // Unlike the two radio handlers, the address handlers also compare slData[31]. A
            // change in that field alone keeps the button enabled here but not after a radio
            // click.
            if (!(Operators.CompareString(Mod1.slData[31].now, Mod1.slData[31].old, false) != 0 |
                  Operators.CompareString(Mod1.slData[9].now, Mod1.slData[9].old, false) != 0 |
                  Operators.CompareString(Mod1.slData[6].now, Mod1.slData[6].old, false) != 0 |
                  Operators.CompareString(Mod1.slData[10].now, Mod1.slData[10].old, false) != 0 |
                  Operators.CompareString(Mod1.slData[11].now, Mod1.slData[11].old, false) != 0))
            {
                btSetIPSettings.Enabled = false;
                btSetIPSettings.BackColor = Color.Transparent;
            }
            else
            {
                btSetIPSettings.Enabled = true;
                btSetIPSettings.BackColor = Color.FromArgb(byte.MaxValue, byte.MaxValue, 192);
            }
        }

        /// <summary>
        /// Same five-field check as the unit IP handler, after storing the gateway address in
        /// slData[11].
        /// </summary>
        private void ipGatewayAddress_ipTextChanged()
        {
            Mod1.slData[11].now = ipGatewayAddress.Text;
            if (!(Operators.CompareString(Mod1.slData[31].now, Mod1.slData[31].old, false) != 0 |
                  Operators.CompareString(Mod1.slData[9].now, Mod1.slData[9].old, false) != 0 |
                  Operators.CompareString(Mod1.slData[6].now, Mod1.slData[6].old, false) != 0 |
                  Operators.CompareString(Mod1.slData[10].now, Mod1.slData[10].old, false) != 0 |
                  Operators.CompareString(Mod1.slData[11].now, Mod1.slData[11].old, false) != 0))
            {
                btSetIPSettings.Enabled = false;
                btSetIPSettings.BackColor = Color.Transparent;
            }
            else
            {
                btSetIPSettings.Enabled = true;
                btSetIPSettings.BackColor = Color.FromArgb(byte.MaxValue, byte.MaxValue, 192);
            }
        }

        /// <summary>
        /// Same five-field check, after storing the gateway MAC text in slData[10].
        /// </summary>
        private void miGatewayMACAddress_macTextChanged()
        {
            Mod1.slData[10].now = miGatewayMACAddress.Text;
            if (!(Operators.CompareString(Mod1.slData[31].now, Mod1.slData[31].old, false) != 0 |
                  Operators.CompareString(Mod1.slData[9].now, Mod1.slData[9].old, false) != 0 |
                  Operators.CompareString(Mod1.slData[6].now, Mod1.slData[6].old, false) != 0 |
                  Operators.CompareString(Mod1.slData[10].now, Mod1.slData[10].old, false) != 0 |
                  Operators.CompareString(Mod1.slData[11].now, Mod1.slData[11].old, false) != 0))
            {
                btSetIPSettings.Enabled = false;
                btSetIPSettings.BackColor = Color.Transparent;
            }
            else
            {
                btSetIPSettings.Enabled = true;
                btSetIPSettings.BackColor = Color.FromArgb(byte.MaxValue, byte.MaxValue, 192);
            }
        }

        /// <summary>
        /// The destination port is the only field behind the Set Ports button, so that button's
        /// state tracks slData[7] alone.
        /// </summary>
        private void cbDestPort_TextChanged(object sender, EventArgs e)
        {
            Mod1.slData[7].now = cbDestPort.Text;
            if (Operators.CompareString(Mod1.slData[7].now, Mod1.slData[7].old, false) == 0)
            {
                btSetPorts.BackColor = Color.Transparent;
                btSetPorts.Enabled = false;
            }
            else
            {
                btSetPorts.BackColor = Color.FromArgb(byte.MaxValue, byte.MaxValue, 192);
                btSetPorts.Enabled = true;
            }
        }

        /// <summary>
        /// DNS has its own Set button driven only by slData[12], separate from the IP Settings
        /// group.
        /// </summary>
        private void ipDNSAddress_ipTextChanged()
        {
            Mod1.slData[12].now = ipDNSAddress.Text;
            if (Operators.CompareString(Mod1.slData[12].now, Mod1.slData[12].old, false) == 0)
            {
                btSetDNSAddress.BackColor = Color.Transparent;
                btSetDNSAddress.Enabled = false;
            }
            else
            {
                btSetDNSAddress.BackColor = Color.FromArgb(byte.MaxValue, byte.MaxValue, 192);
                btSetDNSAddress.Enabled = true;
            }
        }

        private void PINGToolStripMenuItem_Click(object sender, EventArgs e)
        {
            MyProject.Forms.frmPing.Show();
            MyProject.Forms.frmPing.Focus();
        }

        /// <summary>
        /// Starts a capture, but only when connected or in debugging mode. For boot-up mode it
        /// opens a modal dialog. For SIP or All mode it resets the capture buffers, locks the
        /// controls and may turn on the call and SIM filters.
        /// </summary>
        public void btRCStart_Click(object sender, EventArgs e)
        {
            if (Mod1.overallConnected || Mod1.debugging)
            {
                // Ensures the two capture folders under My Documents exist before any capture
                // writes to them. CreateDirectory also creates any missing parent folders.
                if (!System.IO.Directory.Exists(
                        MyProject.Computer.FileSystem.SpecialDirectories.MyDocuments + "\\Vendor.example\\VCT\\MyRAWCapture\\"))
                    System.IO.Directory.CreateDirectory(MyProject.Computer.FileSystem.SpecialDirectories.MyDocuments +
                                                        "\\Vendor.example\\VCT\\MyRawCapture\\");
                if (!System.IO.Directory.Exists(
                        MyProject.Computer.FileSystem.SpecialDirectories.MyDocuments + "\\Vendor.example\\VCT\\MyRAWCaptureZIP\\"))
                    System.IO.Directory.CreateDirectory(MyProject.Computer.FileSystem.SpecialDirectories.MyDocuments +
                                                        "\\Vendor.example\\VCT\\MyRawCaptureZIP\\");
                if (rbCaptureBootup.Checked)
                {
                    // ShowDialog blocks this handler until the boot capture window closes. The
                    // visibility check prevents a second modal open.
                    if (!MyProject.Forms.FrmBootCapture.Visible)
                        MyProject.Forms.FrmBootCapture.ShowDialog();
                }
                else if (rbCaptureSIP.Checked | rbCaptureAll.Checked)
                {
                    // Resets the packet counter, the RTP length data and every raw buffer, and
                    // clears the call filter through its own menu handler, so that a new capture
                    // never mixes with earlier data.
                    Mod1.RTP_Packets = 0;
                    Mod1.PopulateRTPLengths();
                    Mod1.rawCallRecords.Clear();
                    Mod1.rawTimeStamps.Clear();
                    Mod1.rawALL.Clear();
                    Mod1.rawAllTime.Clear();
                    MyProject.Forms.callFilter.ClearToolStripMenuItem.PerformClick();
                    if (!(rbCaptureAll.Checked | rbCaptureSIP.Checked))
                    {
                        lbDumpStatus.Text = "Off";
                        lbDumpStatus_Click(RuntimeHelpers.GetObjectValue(sender), e);
                    }
                    else
                    {
                        Mod1.dumpingAllTraffic = true;
                        lbDumpStatus_Click(RuntimeHelpers.GetObjectValue(sender), e);
                    }

                    // From here the capture is running. Only Stop and Cancel remain usable, and
                    // the mode radio buttons are locked so the mode cannot change mid-capture.
                    tbRAWStatus.Text = "Capture started...";
                    Mod1.msStopWatch.Start();
                    Mod1.rawSIPCapturing = true;
                    btRCStop.Enabled = true;
                    btRCStart.Enabled = false;
                    btRCCancel.Enabled = true;
                    rbCaptureAll.Enabled = false;
                    rbCaptureSIP.Enabled = false;
                    rbCaptureBootup.Enabled = false;
                }

                // The filters turn on for SIP-only captures, or for All captures when Monitor SIP
                // is checked. With both flags just set true, the labels below always show "Active"
                // in green.
                if (rbCaptureSIP.Checked | (rbCaptureAll.Checked & ckbMonitorSIP.Checked))
                {
                    Mod1.callFilterActive = true;
                    Mod1.simFilterActive = true;
                    if (Mod1.callFilterActive)
                    {
                        MyProject.Forms.callFilter.lbCallFilterActive.Text = "Active";
                        MyProject.Forms.callFilter.lbCallFilterActive.ForeColor = Color.Green;
                    }
                    else
                    {
                        MyProject.Forms.callFilter.lbCallFilterActive.Text = "Not Active";
                        MyProject.Forms.callFilter.lbCallFilterActive.ForeColor = Color.DarkRed;
                    }

                    if (Mod1.simFilterActive)
                    {
                        MyProject.Forms.simFilter.lbSIMFilterActive.Text = "Active";
                        MyProject.Forms.simFilter.lbSIMFilterActive.ForeColor = Color.Green;
                    }
                    else
                    {
                        MyProject.Forms.simFilter.lbSIMFilterActive.Text = "Not Active";
                        MyProject.Forms.simFilter.lbSIMFilterActive.ForeColor = Color.DarkRed;
                    }
                }
            }
            else if (!Mod1.debugging)
                Microsoft.VisualBasic.Interaction.MsgBox(Mod1.connectionError);
        }
    }
}
