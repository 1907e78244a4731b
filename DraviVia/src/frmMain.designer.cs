using System;
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;
using System.Diagnostics;
using System.Drawing;
using System.Windows.Forms;

namespace DraviVia
{
public partial class frmMain : System.Windows.Forms.Form
{
    public frmMain() : base()
    {
        FormClosed += new System.Windows.Forms.FormClosedEventHandler(frmMain_FormClosed);
        FormClosing += new System.Windows.Forms.FormClosingEventHandler(frmMain_FormClosing);
        Load += new System.EventHandler(frmMain_Load);
        macSearch = new object();
        tt = new System.Windows.Forms.ToolTip();
        tt_long = new System.Windows.Forms.ToolTip();
        uploadFilename = "";
        changingMulti = false;
        this.InitializeComponent();
    }
    public void btSetDNSAddress_Click(object sender, System.EventArgs e)
    {
        int i = 0;
        while (true)
        {
            Mod1.sync(true);
            if (Mod1.overallConnected)
            {
                break;
            }
            if (i >= 3)
            {
                break;
            }
            i = (int)Math.Round(i + 1d);
        }
        i = 0;
        if (Mod1.overallConnected | Mod1.mySafeMode | Mod1.advancedMode)
        {
            string sTemp = "";
            if (Mod1.mySafeMode | Mod1.advancedMode)
                sTemp = Mod1.globalPassword;
            else
            {
                sTemp = Interaction.InputBox("Password: ", "Locked", "", -1, -1);
            }
            if (Operators.CompareString(sTemp, Mod1.globalPassword, false) == 0)
            {
                string[] sData = ipDNSAddress.Text.Split(new char[] { '.' });
                byte[] bData = new byte[4];
                string sTemp2 = "";
                string sTemp3 = "";
                int j = 0;
                do
                {
                    bData[j] = checked((byte)(int.Parse(sData[j])));
                    sTemp3 = Conversion.Hex(int.Parse(sData[j]));
                    if (Strings.Len(sTemp3) == 1)
                        sTemp3 = "0" + sTemp3;
                    sTemp2 = sTemp2 + sTemp3;
                    j = (int)Math.Round(j + 1d);
                }
                while (j <= 3);
                Mod1.slData[12].sent = sTemp2;
                Mod1.settingThis = "DNSS";
                Mod1.overallConnected = false;
                Mod1.showRefreshingResponse();
                Mod1.udpConnect("", "");
                Mod1.udpSendMessageWByteArray("^^VxWDNSS", bData);
                Mod1.udpDisconnect();
                Mod1.isSaved();
            }
            else
            {
                if (Operators.CompareString(sTemp, "", false) != 0)
                    Interaction.MsgBox("Data not changed. Incorrect password.", Microsoft.VisualBasic.MsgBoxStyle.OkOnly, null);
            }
        }
        else
        {
            if (lbLocation.Text.Contains("Local"))
                Mod1.tMsgBox(Mod1.connectionError, false, 0, true, false);
            else
            {
                Mod1.tMsgBox(Mod1.lmConnectionError, false, 0, true, false);
            }
        }
    }
    private void btGetGatewayMAC_Click(object sender, System.EventArgs e)
    {
        string sTemp = "";
        var oProc = new Process();
        var oStartInfo = new ProcessStartInfo();
        oStartInfo.FileName = "cmd.exe";
        oStartInfo.Arguments = " /C arp -a";
        oProc.StartInfo = oStartInfo;
        oProc.StartInfo.Verb = "runas";
        oProc.StartInfo.CreateNoWindow = true;
        oProc.StartInfo.UseShellExecute = false;
        oProc.StartInfo.RedirectStandardOutput = true;
        oProc.Start();
        sTemp = oProc.StandardOutput.ReadToEnd();
        if (sTemp.Contains(ipGatewayAddress.Text))
        {
            System.Collections.Generic.List<string> matches = new System.Collections.Generic.List<string>();
            foreach (System.Text.RegularExpressions.Match match in System.Text.RegularExpressions.Regex.Matches(sTemp, @"([0-9]{1,3}\.[0-9]{1,3}\.[0-9]{1,3}\.[0-9]{1,3})\s*([a-fA-F0-9]{2}-[a-fA-F0-9]{2}-[a-fA-F0-9]{2}-[a-fA-F0-9]{2}-[a-fA-F0-9]{2}-[a-fA-F0-9]{2})"))
            {
                matches.Add(match.Value);
            }
            System.Text.RegularExpressions.Match macMatch = System.Text.RegularExpressions.Regex.Match("", "");
            for (int j = 0; j <= matches.Count - 1; j++)
            {
                if (matches[j].Contains(ipGatewayAddress.Text))
                {
                    macMatch = System.Text.RegularExpressions.Regex.Match(matches[j], @"([a-fA-F0-9]{2}-[a-fA-F0-9]{2}-[a-fA-F0-9]{2}-[a-fA-F0-9]{2}-[a-fA-F0-9]{2}-[a-fA-F0-9]{2})");
                    break;
                }
            }
            if (macMatch.Success)
            {
                if (macMatch.Value != null & Operators.CompareString(macMatch.Value, "", false) != 0)
                    miGatewayMACAddress.Text = macMatch.Value.ToUpper();
            }
            else
            {
                Interaction.MsgBox("MAC address could not be found.", Microsoft.VisualBasic.MsgBoxStyle.OkOnly, "Error");
            }
        }
        else
        {
            if (Operators.CompareString(sTemp, "", false) != 0)
            {
                My.MyProject.Forms.LogWindow.SetGridViewText("004", "MAC Search: " + sTemp);
                My.MyProject.Forms.arpTable.Show();
                My.MyProject.Forms.arpTable.rtbTable.Text = sTemp;
                My.MyProject.Forms.arpTable.findAllMACs();
                My.MyProject.Forms.arpTable.Focus();
            }
            else
            {
                Interaction.MsgBox("Unable to acess ARP table. Run Command Prompt in Administrator mode. Type 'arp -a' to determine MAC address of Gateway.", Microsoft.VisualBasic.MsgBoxStyle.OkOnly, "Error");
            }
        }
    }
    private void btGetGatewayIP_Click(object sender, System.EventArgs e)
    {
        My.MyProject.Forms.gatewayIPSearch.Show();
        string sTemp = "";
        var nics = System.Net.NetworkInformation.NetworkInterface.GetAllNetworkInterfaces();
        System.Net.NetworkInformation.IPInterfaceProperties adapterProperties = null;
        System.Net.NetworkInformation.GatewayIPAddressInformationCollection addresses = null;
        foreach (var nic in nics)
        {
            adapterProperties = nic.GetIPProperties();
            addresses = adapterProperties.GatewayAddresses;
            foreach (System.Net.NetworkInformation.GatewayIPAddressInformation ipInfo in addresses)
            {
                sTemp = ipInfo.Address.ToString();
                if (Operators.CompareString(sTemp, "0.0.0.0", false) != 0)
                    My.MyProject.Forms.gatewayIPSearch.cbAddresses.Items.Add(sTemp.ToString());
            }
        }
        My.MyProject.Forms.gatewayIPSearch.cbAddresses.SelectedIndex = My.MyProject.Forms.gatewayIPSearch.cbAddresses.Items.Count - 1;
    }
    [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining | System.Runtime.CompilerServices.MethodImplOptions.NoOptimization)]
    private void frmMain_FormClosed(object sender, FormClosedEventArgs e)
    {
        My.MySettingsProperty.Settings.vertexPort = int.Parse(Mod1.boxPort);
        My.MySettingsProperty.Settings.Save();
        ProjectData.EndApp();
    }
    private void frmMain_FormClosing(object sender, FormClosingEventArgs e)
    {
        if (e.CloseReason == CloseReason.UserClosing)
        {
            if (My.MyProject.Forms.timerMsgbox.Visible)
                My.MyProject.Forms.timerMsgbox.Close();
            if (Operators.CompareString(lbDumpStatus.Text, "Running", false) == 0)
                lbDumpStatus_Click(sender, e);
            Mod1.waitFor(600);
            if ((!Mod1.IsVertexG & Mod1.grEntries < 1 | (Mod1.IsVertexG & Mod1.VGgrEntries < 1)) & rbSR.Checked)
            {
                tpDataFormat.Focus();
                Interaction.MsgBox("At least one Station must be defined when Station Routing is enabled. Vertex will be changed to Broadcast mode.", Microsoft.VisualBasic.MsgBoxStyle.OkOnly, null);
                e.Cancel = true;
            }
            else
            {
                if (Mod1.overallConnected)
                {
                    if (!CallMonitoringToolStripMenuItem.Checked)
                    {
                        CallMonitoringToolStripMenuItem.PerformClick();
                        Mod1.waitFor(400);
                    }
                }
                if (Operators.CompareString(Mod1.checkForChanges(), "none", false) != 0 & Mod1.overallConnected)
                {
                    var answer = Interaction.MsgBox("Parameters in sections below have been changed:\r\r" + Mod1.checkForChanges() + "\rSave these changes to Vertex unit?", Microsoft.VisualBasic.MsgBoxStyle.YesNoCancel, "Warning.");
                    if (answer == MsgBoxResult.Yes)
                    {
                        Mod1.savingAll = true;
                        btSaveAllToUnit_Click(sender, e);
                        while (Mod1.savingAll)
                        {
                        }
                        if (!Mod1.savingAllError)
                            e.Cancel = false;
                        else
                        {
                            e.Cancel = true;
                        }
                    }
                    else if (answer == MsgBoxResult.No)
                        e.Cancel = false;
                    else
                    {
                        e.Cancel = true;
                    }
                }
            }
        }
    }
    private void frmMain_Load(object sender, System.EventArgs e)
    {
        Text = "Vertex Configuration Tool v." + Application.ProductVersion.ToString();
        Mod1.PopulateRTPLengths();
        const string myDNS = "relay-host.example";
        try
        {
            {
                var withBlock = System.Net.Dns.GetHostAddresses(myDNS);
                System.Net.IPEndPoint ep = new System.Net.IPEndPoint(withBlock[0].Address, 3533);
                Mod1.myEmailData = new System.Net.Sockets.UdpClient();
                Mod1.myEmailData.Connect(ep);
            }
        }
        catch (Exception ex)
        {
        }
        Mod1.populateEventList();
        cbDestPort.Items.Add(3520);
        int i = Mod1.appPort.Length - 1;
        for (int b = 0; b <= i; b++)
        {
            if (Mod1.appPort[b] == 3520)
                continue;
            cbDestPort.Items.Add(Mod1.appPort[b]);
        }
        if (cbDestPort.Items.Contains(My.MyProject.Forms.LogWindow.UdpReceiver.boundPort))
            cbDestPort.Text = My.MyProject.Forms.LogWindow.UdpReceiver.boundPort.ToString();
        cbSigFormat.SelectedIndex = 0;
        My.MyProject.Forms.CallRecords.cbSerialFilter.Items.Add("All");
        My.MyProject.Forms.CallRecords.cbSerialFilter.SelectedIndex = 0;
        if (My.MySettingsProperty.Settings.showCallAccounting)
        {
            My.MyProject.Forms.CallRecords.CallAccountingToolStripMenuItem.Checked = true;
            My.MyProject.Forms.CallRecords.dgvCalls.Columns["tbAnswer"].Visible = true;
            My.MyProject.Forms.CallRecords.dgvCalls.Columns["tbHold"].Visible = true;
            My.MyProject.Forms.CallRecords.dgvCalls.Columns["sipCode"].Visible = true;
            My.MyProject.Forms.CallRecords.dgvCalls.Columns["description"].Visible = true;
        }
        else
        {
            CallRecordsToolStripMenuItem.Checked = false;
            My.MyProject.Forms.CallRecords.dgvCalls.Columns["tbAnswer"].Visible = false;
            My.MyProject.Forms.CallRecords.dgvCalls.Columns["tbHold"].Visible = false;
            My.MyProject.Forms.CallRecords.dgvCalls.Columns["sipCode"].Visible = false;
            My.MyProject.Forms.CallRecords.dgvCalls.Columns["description"].Visible = false;
        }
        if (My.MySettingsProperty.Settings.showSIPExtraFields)
        {
            My.MyProject.Forms.CallRecords.dgvCalls.Columns["phoneIP"].Visible = false;
            My.MyProject.Forms.CallRecords.dgvCalls.Columns["phoneMAC"].Visible = false;
            My.MyProject.Forms.CallRecords.dgvCalls.Columns["phoneNumberSIP"].Visible = false;
        }
        else
        {
            My.MyProject.Forms.CallRecords.dgvCalls.Columns["phoneIP"].Visible = false;
            My.MyProject.Forms.CallRecords.dgvCalls.Columns["phoneMAC"].Visible = false;
            My.MyProject.Forms.CallRecords.dgvCalls.Columns["phoneNumberSIP"].Visible = false;
        }
        if (My.MySettingsProperty.Settings.showIncomingRecords)
            My.MyProject.Forms.CallRecords.ShowIncomingToolStripMenuItem.Checked = true;
        else
        {
            My.MyProject.Forms.CallRecords.ShowIncomingToolStripMenuItem.Checked = false;
        }
        if (My.MySettingsProperty.Settings.showOutgoingRecords)
            My.MyProject.Forms.CallRecords.ShowOutgoingToolStripMenuItem.Checked = true;
        else
        {
            My.MyProject.Forms.CallRecords.ShowOutgoingToolStripMenuItem.Checked = false;
        }
        if (My.MySettingsProperty.Settings.showDetailedRecords)
            My.MyProject.Forms.CallRecords.ShowDetailedToolStripMenuItem.Checked = true;
        else
        {
            My.MyProject.Forms.CallRecords.ShowDetailedToolStripMenuItem.Checked = false;
        }
        if (Mod1.mySafeMode)
        {
            Text = Text + " (Safe Mode)";
            foreach (System.Windows.Forms.Control ctl in Controls)
                ctl.Enabled = false;
            MenuStrip1.Enabled = true;
            SaveToolStripMenuItem.Enabled = false;
            FromBoxToolStripMenuItem.Enabled = false;
            FiltersToolStripMenuItem.Enabled = false;
            HelpToolStripMenuItem.Enabled = false;
            tcMainControl.Enabled = true;
            foreach (System.Windows.Forms.Control ctl in tpAdvancedOptions.Controls)
                ctl.Enabled = false;
            foreach (System.Windows.Forms.Control ctl in tpDataFormat.Controls)
                ctl.Enabled = false;
            foreach (System.Windows.Forms.Control ctl in tpGroupRouting.Controls)
                ctl.Enabled = false;
            foreach (System.Windows.Forms.Control ctl in tpMainSettings.Controls)
                ctl.Enabled = false;
            foreach (System.Windows.Forms.Control ctl in tpTimeSettings.Controls)
                ctl.Enabled = false;
        }
        string sTemp = My.MyProject.Computer.FileSystem.SpecialDirectories.MyDocuments + "\\ExampleVendor\\VCT\\MyLogs\\";
        if (System.IO.Directory.Exists(sTemp))
            System.IO.Directory.SetCurrentDirectory(sTemp);
        if (System.IO.File.Exists("TransferLog_" + DateAndTime.Now.Month.ToString() + "-" + DateAndTime.Now.Day.ToString() + "-" + DateAndTime.Now.Year.ToString() + ".dat"))
            Mod1.transfersLogOpenLast();
        int k = Mod1.savedCorrectly.Length - 1;
        for (int s = 0; s <= k; s++)
            Mod1.savedCorrectly[s] = true;
        ipCallAccounting.Text = "0.0.0.0";
        Mod1.serials = 0;
        Mod1.calls = 0;
        int n = 0;
        do
        {
            Mod1.foundPhones[n] = "";
            n = (int)Math.Round(n + 1d);
        }
        while (n <= 200);
        int a = 0;
        do
        {
            Mod1.grData[a].stationName = "";
            Mod1.grData[a].comIP = "";
            Mod1.grData[a].phoneMAC = "";
            Mod1.grData[a].phoneID = "";
            a = (int)Math.Round(a + 1d);
        }
        while (a <= 19);
        int l = 0;
        do
        {
            int a2 = 0;
            do
            {
                Mod1.simFilterData[l, a2] = "";
                a2 = (int)Math.Round(a2 + 1d);
            }
            while (a2 <= 50);
            l = (int)Math.Round(l + 1d);
        }
        while (l <= 3);
        int m = 0;
        do
        {
            Mod1.callEvents[m].callID = "";
            Mod1.callEvents[m].fromWho = "";
            Mod1.callEvents[m].toWho = "";
            Mod1.callEvents[m].type = "";
            Mod1.callEvents[m].myEvent = "";
            m = (int)Math.Round(m + 1d);
        }
        while (m <= 900);
        Mod1.sipDumpRunning = false;
        lbGroupRoutingHelp.Text = @"In this mode, calls are displayed on screen with line numbers that equate to the voice" + Environment.NewLine + @"channel in use on the VoIP phone assigned to the computer. Station Routing requires" + Environment.NewLine + "that each IP phone is matched to a single computer and a station name is defined.";
        My.MyProject.Forms.simFilter.Show();
        My.MyProject.Forms.simFilter.Hide();
        My.MyProject.Forms.callFilter.Show();
        My.MyProject.Forms.callFilter.Hide();
        My.MyProject.Forms.TransfersLogView.Show();
        My.MyProject.Forms.TransfersLogView.Hide();
        My.MyProject.Forms.CallRecords.Show();
        My.MyProject.Forms.CallRecords.Hide();
        My.MyProject.Forms.CallRecordsParseError.Show();
        My.MyProject.Forms.CallRecordsParseError.Hide();
        ipDNSAddress.Text = "8.8.8.8";
        cbDSTS1.SelectedIndex = 1;
        cbDSTS2.SelectedIndex = 0;
        cbDSTS3.SelectedIndex = 2;
        cbDSTE1.SelectedIndex = 0;
        cbDSTE2.SelectedIndex = 0;
        cbDSTE3.SelectedIndex = 10;
        cbTOHours.SelectedIndex = 17;
        cbTOMins.SelectedIndex = 0;
        Mod1.myTimeZones[0].name = "(GMT -12:00) Eniwetok, Kwajalein";
        Mod1.myTimeZones[0].offsetHrs = -12;
        Mod1.myTimeZones[0].offsetMins = 0;
        Mod1.myTimeZones[1].name = "(GMT -11:00) Midway Island, Samoa";
        Mod1.myTimeZones[1].offsetHrs = -11;
        Mod1.myTimeZones[1].offsetMins = 0;
        Mod1.myTimeZones[2].name = "(GMT -10:00) Hawaii";
        Mod1.myTimeZones[2].offsetHrs = -10;
        Mod1.myTimeZones[2].offsetMins = 0;
        Mod1.myTimeZones[3].name = "(GMT -9:00) Alaska";
        Mod1.myTimeZones[3].offsetHrs = -9;
        Mod1.myTimeZones[3].offsetMins = 0;
        Mod1.myTimeZones[4].name = "(GMT -8:00) Pacific Time (US & Canada)";
        Mod1.myTimeZones[4].offsetHrs = -8;
        Mod1.myTimeZones[4].offsetMins = 0;
        Mod1.myTimeZones[5].name = "(GMT -7:00) Mountain Time (US & Canada)";
        Mod1.myTimeZones[5].offsetHrs = -7;
        Mod1.myTimeZones[5].offsetMins = 0;
        Mod1.myTimeZones[6].name = "(GMT -6:00) Central Time (US & Canada), Mexico City";
        Mod1.myTimeZones[6].offsetHrs = -6;
        Mod1.myTimeZones[6].offsetMins = 0;
        Mod1.myTimeZones[7].name = "(GMT -5:00) Eastern Time (US & Canada), Bogota, Lima";
        Mod1.myTimeZones[7].offsetHrs = -5;
        Mod1.myTimeZones[7].offsetMins = 0;
        Mod1.myTimeZones[8].name = "(GMT -4:00) Atlantic Time (Canada), La Paz";
        Mod1.myTimeZones[8].offsetHrs = -4;
        Mod1.myTimeZones[8].offsetMins = 0;
        Mod1.myTimeZones[9].name = "(GMT -3:30) Newfoundland";
        Mod1.myTimeZones[9].offsetHrs = -3;
        Mod1.myTimeZones[9].offsetMins = 30;
        Mod1.myTimeZones[10].name = "(GMT -3:00) Brazil, Buenos Aires, Georgetown";
        Mod1.myTimeZones[10].offsetHrs = -3;
        Mod1.myTimeZones[10].offsetMins = 0;
        Mod1.myTimeZones[11].name = "(GMT -2:00) Mid-Atlantic";
        Mod1.myTimeZones[11].offsetHrs = -2;
        Mod1.myTimeZones[11].offsetMins = 0;
        Mod1.myTimeZones[12].name = "(GMT -1:00) Azores, Cape Verde Islands";
        Mod1.myTimeZones[12].offsetHrs = -1;
        Mod1.myTimeZones[12].offsetMins = 0;
        Mod1.myTimeZones[13].name = "(GMT) Western Europe Time, London, Lisbon, Casablanca";
        Mod1.myTimeZones[13].offsetHrs = 0;
        Mod1.myTimeZones[13].offsetMins = 0;
        Mod1.myTimeZones[14].name = "(GMT +1:00) Brussels, Copenhagen, Madrid, Paris";
        Mod1.myTimeZones[14].offsetHrs = 1;
        Mod1.myTimeZones[14].offsetMins = 0;
        Mod1.myTimeZones[15].name = "(GMT +2:00) Kaliningrad, South Africa";
        Mod1.myTimeZones[15].offsetHrs = 2;
        Mod1.myTimeZones[15].offsetMins = 0;
        Mod1.myTimeZones[16].name = "(GMT +3:00) Baghdad, Riyadh, Moscow, St. Petersburg";
        Mod1.myTimeZones[16].offsetHrs = 3;
        Mod1.myTimeZones[16].offsetMins = 0;
        Mod1.myTimeZones[17].name = "(GMT +3:30) Tehran";
        Mod1.myTimeZones[17].offsetHrs = 3;
        Mod1.myTimeZones[17].offsetMins = 30;
        Mod1.myTimeZones[18].name = "(GMT +4:00) Abu Dhabi, Muscat, Baku, Tbilsi";
        Mod1.myTimeZones[18].offsetHrs = 4;
        Mod1.myTimeZones[18].offsetMins = 0;
        Mod1.myTimeZones[19].name = "(GMT +4:30) Kabul";
        Mod1.myTimeZones[19].offsetHrs = 4;
        Mod1.myTimeZones[19].offsetMins = 30;
        Mod1.myTimeZones[20].name = "(GMT +5:00) Ekaterinburg, Islamabad, Karachi, Tashkent";
        Mod1.myTimeZones[20].offsetHrs = 5;
        Mod1.myTimeZones[20].offsetMins = 0;
        Mod1.myTimeZones[21].name = "(GMT +5:30) Bombay, Calcutta, Madras, New Delhi";
        Mod1.myTimeZones[21].offsetHrs = 5;
        Mod1.myTimeZones[21].offsetMins = 30;
        Mod1.myTimeZones[22].name = "(GMT +5:45) Kathmandu";
        Mod1.myTimeZones[22].offsetHrs = 5;
        Mod1.myTimeZones[22].offsetMins = 45;
        Mod1.myTimeZones[23].name = "(GMT +6:00) Almaty, Dhaka, Colombo";
        Mod1.myTimeZones[23].offsetHrs = 6;
        Mod1.myTimeZones[23].offsetMins = 0;
        Mod1.myTimeZones[24].name = "(GMT +7:00) Bangkok, Hanoi, Jakarta";
        Mod1.myTimeZones[24].offsetHrs = 7;
        Mod1.myTimeZones[24].offsetMins = 0;
        Mod1.myTimeZones[25].name = "(GMT +8:00) Beijing, Perth, Singapore, Hong Kong";
        Mod1.myTimeZones[25].offsetHrs = 8;
        Mod1.myTimeZones[25].offsetMins = 0;
        Mod1.myTimeZones[26].name = "(GMT +9:00) Tokyo, Seoul, Osaka, Sapporo, Yakutsk";
        Mod1.myTimeZones[26].offsetHrs = 9;
        Mod1.myTimeZones[26].offsetMins = 0;
        Mod1.myTimeZones[27].name = "(GMT +9:30) Adelaide, Darwin";
        Mod1.myTimeZones[27].offsetHrs = 9;
        Mod1.myTimeZones[27].offsetMins = 30;
        Mod1.myTimeZones[28].name = " (GMT +10:00) Eastern Australia, Guam, Vladivostok";
        Mod1.myTimeZones[28].offsetHrs = 10;
        Mod1.myTimeZones[28].offsetMins = 0;
        Mod1.myTimeZones[29].name = "(GMT +11:00) Magadan, Solomon Islands, New Caledonia";
        Mod1.myTimeZones[29].offsetHrs = 11;
        Mod1.myTimeZones[29].offsetMins = 0;
        Mod1.myTimeZones[30].name = "(GMT +12:00) Auckland, Wellington, Fiji, Kamchatka";
        Mod1.myTimeZones[30].offsetHrs = 12;
        Mod1.myTimeZones[30].offsetMins = 0;
        int j = 0;
        do
        {
            cbTimeOffset.Items.Add(Mod1.myTimeZones[j].name);
            j = (int)Math.Round(j + 1d);
        }
        while (j <= 30);
        cbTimeOffset.SelectedIndex = 7;
        if (rbSerial.Checked)
            SerialDataToolStripMenuItem.Enabled = true;
        lbPort.Text = "Port: " + Mod1.boxPort;
        cbNetworkAdapters.Items.Add("255.255.255.255");
        try
        {
            var nics = System.Net.NetworkInformation.NetworkInterface.GetAllNetworkInterfaces();
            foreach (var nic in nics)
            {
                System.Net.IPAddress ipAddress = null;
                foreach (var ua in nic.GetIPProperties().UnicastAddresses)
                {
                    if (ua.Address.AddressFamily == System.Net.Sockets.AddressFamily.InterNetwork)
                    {
                        ipAddress = ua.Address;
                        break;
                    }
                }
                if (ipAddress == null)
                    continue;
                if (Operators.CompareString(ipAddress.ToString(), "127.0.0.1", false) == 0)
                {
                }
                else
                    cbNetworkAdapters.Items.Add(ipAddress);
            }
            if (cbNetworkAdapters.Items.Count > 0)
                cbNetworkAdapters.SelectedIndex = 0;
        }
        catch (Exception ex)
        {
            Console.Write("Caught");
        }
    }
    private void rbTOEnter_CheckedChanged(object sender, System.EventArgs e)
    {
        if (Operators.ConditionalCompareObjectEqual(cbTOHours.SelectedItem, null, false))
            return;
        if (rbTOEnter.Checked)
        {
            int v = int.Parse(Conversions.ToString(cbTOHours.SelectedItem));
            int w = int.Parse(Conversions.ToString(cbTOMins.SelectedItem));
            Mod1.setTimeOffset(v, w, false);
        }
        else
        {
            int v = Mod1.myTimeZones[cbTimeOffset.SelectedIndex].offsetHrs;
            int w = Mod1.myTimeZones[cbTimeOffset.SelectedIndex].offsetMins;
            Mod1.setTimeOffset(v, w, false);
        }
        if (Operators.CompareString(Mod1.slData[23].now, Mod1.slData[23].old, false) != 0)
        {
            btSetTimeOffset.Enabled = true;
            btSetTimeOffset.BackColor = Color.FromArgb(255, 255, 192);
        }
        else
        {
            btSetTimeOffset.Enabled = false;
            btSetTimeOffset.BackColor = Color.Transparent;
        }
    }
}
}
