using System;
using System.Resources;
using System.Text;
using System.Windows.Forms;
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;
using Microsoft.VisualBasic.Devices;
using System.Text.RegularExpressions;
using DraviVia.My;

namespace DraviVia
{
    public partial class LogWindow : Form
    {
        private void SetSignalFormwatting()
        {
            if (this.InvokeRequired)
            {
                SetSignalFormwattingCallback func = new SetSignalFormwattingCallback(SetSignalFormwatting);
                this.Invoke(func);
            }
            else
            {
                string optionBits = Convert.ToString(int.Parse(Mod1.slData[19].now), 2).PadLeft(8, '0');
                int[] firstFour = new int[]
                {
                    int.Parse(optionBits.Substring(0, 1)),
                    int.Parse(optionBits.Substring(1, 1)),
                    int.Parse(optionBits.Substring(2, 1)),
                    int.Parse(optionBits.Substring(3, 1))
                };
                int[] lastFour = new int[]
                {
                    int.Parse(optionBits.Substring(4, 1)),
                    int.Parse(optionBits.Substring(5, 1)),
                    int.Parse(optionBits.Substring(6, 1)),
                    int.Parse(optionBits.Substring(7, 1))
                };
                string leadingDigitsBin = firstFour[3].ToString() + lastFour[0].ToString();
                string sigFormatBin1 = firstFour[0].ToString() + firstFour[1].ToString() + firstFour[2].ToString();
                string multiPacketBin2 = lastFour[1].ToString() + lastFour[2].ToString() + lastFour[3].ToString();
                int leadingDigits = 0;
                if (Conversions.ToDouble(Mod1.ThisUnitsFirmwareVersion) >= 112.0)
                {
                    switch (leadingDigitsBin)
                    {
                        case "00":
                            leadingDigits = 0;
                            break;
                        case "01":
                            leadingDigits = 1;
                            break;
                        case "10":
                            leadingDigits = 2;
                            break;
                        case "11":
                            leadingDigits = 3;
                            break;
                    }
                }

                MyProject.Forms.frmMain.ndOmitLeadingDigits.Value = new decimal(value: leadingDigits);

                int multiPackets = 0;
                switch (multiPacketBin2)
                {
                    case "000":
                        multiPackets = 1;
                        break;
                    case "001":
                        multiPackets = 2;
                        break;
                    case "010":
                        multiPackets = 4;
                        break;
                    case "011":
                        multiPackets = 6;
                        break;
                    case "100":
                        multiPackets = 8;
                        break;
                    case "101":
                        multiPackets = 10;
                        break;
                    case "110":
                        multiPackets = 12;
                        break;
                    case "111":
                        multiPackets = 14;
                        break;
                }

                MyProject.Forms.frmMain.ndMultiPackets.Value = new decimal(multiPackets);

                switch (sigFormatBin1)
                {
                    case "000":
                        MyProject.Forms.frmMain.cbSigFormat.SelectedIndex = 0;
                        MyProject.Forms.frmMain.cbSigFormat.Enabled = true;
                        MyProject.Forms.frmMain.btnSetSigFormat.Enabled = true;
                        MyProject.Forms.frmMain.ckbPJFormat.Checked = false;
                        MyProject.Forms.frmMain.lbSDP.Visible = false;
                        Mod1.sigFormat = "Standard";
                        MyProject.Forms.frmMain.ckbCallParking.Checked = false;
                        break;
                    case "001":
                        MyProject.Forms.frmMain.cbSigFormat.SelectedIndex = 0;
                        MyProject.Forms.frmMain.cbSigFormat.Enabled = true;
                        MyProject.Forms.frmMain.btnSetSigFormat.Enabled = true;
                        MyProject.Forms.frmMain.ckbPJFormat.Checked = false;
                        MyProject.Forms.frmMain.lbSDP.Visible = false;
                        Mod1.sigFormat = "Standard";
                        MyProject.Forms.frmMain.ckbCallParking.Checked = true;
                        break;
                    case "010":
                        MyProject.Forms.frmMain.cbSigFormat.SelectedIndex = 1;
                        MyProject.Forms.frmMain.cbSigFormat.Enabled = true;
                        MyProject.Forms.frmMain.btnSetSigFormat.Enabled = true;
                        MyProject.Forms.frmMain.lbSDP.Visible = true;
                        Mod1.sigFormat = "Slow-Start SDP";
                        MyProject.Forms.frmMain.ckbCallParking.Checked = false;
                        break;
                    case "011":
                        MyProject.Forms.frmMain.cbSigFormat.SelectedIndex = 1;
                        MyProject.Forms.frmMain.cbSigFormat.Enabled = true;
                        MyProject.Forms.frmMain.btnSetSigFormat.Enabled = true;
                        MyProject.Forms.frmMain.lbSDP.Visible = true;
                        Mod1.sigFormat = "Slow-Start SDP";
                        MyProject.Forms.frmMain.ckbCallParking.Checked = true;
                        break;
                }
            }
        }

        private void SetTimeOffsetList(int index)
        {
            if (this.InvokeRequired)
            {
                SetTimeOffsetListCallback func = new SetTimeOffsetListCallback(SetTimeOffsetList);
                this.Invoke(func, new object[] { index });
            }
            else
            {
                MyProject.Forms.frmMain.cbTimeOffset.SelectedIndex = index;
            }
        }

        private void setTimeLabel(string myTime)
        {
            if (this.InvokeRequired)
            {
                SetTimeLabelCallback func = new SetTimeLabelCallback(setTimeLabel);
                this.Invoke(func, new object[] { myTime });
            }
            else
            {
                MyProject.Forms.frmMain.lbTime.Text = myTime.Replace("  ", " ");
            }
        }

        private void setLeadingChars(int chars_length)
        {
            if (this.InvokeRequired)
            {
                SetLeadingCharsCallback func = new SetLeadingCharsCallback(setLeadingChars);
                this.Invoke(func, new object[] { chars_length });
            }
            else
            {
                MyProject.Forms.frmMain.ndOmitLeadingChars.Value = new decimal(chars_length);
            }
        }

        private void UpdateSRDebugLog(string str)
        {
            string matchString;
            MatchCollection matchCollection;
            if (this.InvokeRequired)
            {
                UpdateSRDebugLogCallback func = new UpdateSRDebugLogCallback(UpdateSRDebugLog);
                this.Invoke(func, new object[] { str });
            }
            else
            {
                MyProject.Forms.FrmDebugStationRouting.rtbSTLog.Text = "";
                if (str.Length == 0)
                {
                    return;
                }
                if (str.Length == 26 & str.Contains("[SR]"))
                {
                    MyProject.Forms.FrmDebugStationRouting.rtbSTLog.Text = "-- No Activity -- ";
                }
                else if (str.Contains("[SR]"))
                {
                    matchString = "(\\[StationStart\\])([^[]+)(\\[StationEnd\\])";
                    matchCollection = Regex.Matches(str, matchString, RegexOptions.IgnoreCase);
                    foreach (Match m in matchCollection)
                    {
                        MyProject.Forms.FrmDebugStationRouting.rtbSTLog.Text =
                            MyProject.Forms.FrmDebugStationRouting.rtbSTLog.Text + m.Groups[2].Value + "\r\n";
                    }
                }
                else
                {
                    MyProject.Forms.FrmDebugStationRouting.rtbSTLog.Text = "-- Waiting Vertex --";
                }
            }
        }

        private void setFirmwareVersion(string version, int newOrOld)
        {
            if (this.InvokeRequired)
            {
                SetFirmwareVersionCallback func = new SetFirmwareVersionCallback(setFirmwareVersion);
                this.Invoke(func, new object[] { version, newOrOld });
            }
            else
            {
                if (Versioned.IsNumeric(version))
                {
                    if (Mod1.IsVertexG)
                    {
                        Mod1.ThisUnitsFirmwareVersion = version;
                        MyProject.Forms.frmMain.lbFirmwareVersion.Text = version + " (G)";
                    }
                    else if (int.Parse(version.Trim()) < 50)
                    {
                        version = Conversions.ToString(checked(int.Parse(version.Trim()) + 100));
                        Mod1.ThisUnitsFirmwareVersion = version;
                        if (Conversions.ToDouble(version) < 106)
                        {
                            MyProject.Forms.frmMain.ckbCallParking.Enabled = false;
                            MyProject.Forms.frmMain.ckbCallParking.Checked = false;
                        }

                        if (Conversions.ToDouble(version) < 112.0 & !Mod1.IsVertexG)
                        {
                            MyProject.Forms.frmMain.ndOmitLeadingDigits.Enabled = false;
                            MyProject.Forms.frmMain.lbOmitLeadingDigits.Enabled = false;
                            MyProject.Forms.frmMain.ndOmitLeadingDigits.Value = 0;
                        }
                        else
                        {
                            MyProject.Forms.frmMain.ndOmitLeadingDigits.Enabled = true;
                            MyProject.Forms.frmMain.lbOmitLeadingDigits.Enabled = true;
                        }

                        if (Conversions.ToDouble(version) < 119.0 & !Mod1.IsVertexG)
                        {
                            MyProject.Forms.frmMain.ndOmitLeadingChars.Enabled = false;
                            MyProject.Forms.frmMain.lbOmitLeadingChars.Enabled = false;
                            MyProject.Forms.frmMain.ndOmitLeadingChars.Value = 0;
                            MyProject.Forms.frmMain.tbTimeServer3.Visible = true;
                            MyProject.Forms.frmMain.tbTimeServer4.Visible = true;
                            MyProject.Forms.frmMain.lbTimeServer3.Visible = true;
                            MyProject.Forms.frmMain.lbTimeServer4.Visible = true;
                        }
                        else
                        {
                            MyProject.Forms.frmMain.ndOmitLeadingChars.Enabled = true;
                            MyProject.Forms.frmMain.lbOmitLeadingChars.Enabled = true;
                            MyProject.Forms.frmMain.tbTimeServer3.Visible = false;
                            MyProject.Forms.frmMain.tbTimeServer4.Visible = false;
                            MyProject.Forms.frmMain.lbTimeServer3.Visible = false;
                            MyProject.Forms.frmMain.lbTimeServer4.Visible = false;
                        }

                        MyProject.Forms.frmMain.SetupWizardToolStripMenuItem.Enabled = (newOrOld != 71);

                        if (newOrOld == 71) //G
                        {
                            MyProject.Forms.frmMain.lbFirmwareVersion.Text = version + " (G)";
                            Mod1.IsVertexG = true;
                        }
                        else if (newOrOld == 78) //N
                        {
                            MyProject.Forms.frmMain.lbFirmwareVersion.Text = version + " (N)";
                            Mod1.IsVertexG = false;
                        }
                        else if (newOrOld == 90) //Z
                        {
                            MyProject.Forms.frmMain.lbFirmwareVersion.Text = version + " (Z)";
                            Mod1.IsVertexG = false;
                            Mod1.IsVertexF = true;
                        }
                        else if (newOrOld == 79) //O
                        {
                            MyProject.Forms.frmMain.lbFirmwareVersion.Text = version + " (O)";
                            Mod1.IsVertexG = false;
                        }
                        else if (newOrOld == 88) //X
                        {
                            MyProject.Forms.frmMain.lbFirmwareVersion.Text = version + " (x)";
                            Mod1.IsVertexX = true;
                            Mod1.IsVertexG = false;
                        }
                        else if (newOrOld == 50 | newOrOld == 80) // ascii 2 or P
                        {
                            MyProject.Forms.frmMain.lbFirmwareVersion.Text = version + " (2 Port)";
                            Mod1.IsVertexG = false;
                        }
                        else
                        {
                            if (newOrOld == 0)
                                return;
                            if (int.Parse(version.Trim()) == 84 | int.Parse(version.Trim()) == 85)
                            {
                                MyProject.Forms.frmMain.lbFirmwareVersion.Text = version + " (N)";
                                return;
                            }
                        }
                    }
                    else if (!(int.Parse(version.Trim()) < 83))
                    {
                        Mod1.ThisUnitsFirmwareVersion = version;
                        if (Conversions.ToDouble(version) < 106)
                        {
                            MyProject.Forms.frmMain.ckbCallParking.Enabled = false;
                            MyProject.Forms.frmMain.ckbCallParking.Checked = false;
                        }

                        if (newOrOld == 78) //N
                            MyProject.Forms.frmMain.lbFirmwareVersion.Text = version + " (N)";
                        else if (newOrOld == 90) //Z
                            MyProject.Forms.frmMain.lbFirmwareVersion.Text = version + " (Z)";
                        else if (newOrOld == 79) //O
                            MyProject.Forms.frmMain.lbFirmwareVersion.Text = version + " (O)";
                        else if (newOrOld == 88) //X
                        {
                            MyProject.Forms.frmMain.lbFirmwareVersion.Text = version + " (x)";
                            Mod1.IsVertexX = true;
                        }
                        else if (newOrOld == 50) // ascii 2
                            MyProject.Forms.frmMain.lbFirmwareVersion.Text = version + " (2 Port)";
                        else if (newOrOld == 0)
                        {
                            if (int.Parse(version.Trim()) == 84 | int.Parse(version.Trim()) == 85)
                            {
                                MyProject.Forms.frmMain.lbFirmwareVersion.Text = version + " (N)";
                                return;
                            }
                        }
                        else
                        {
                            if (int.Parse(version.Trim()) == 84 | int.Parse(version.Trim()) == 85)
                            {
                                MyProject.Forms.frmMain.lbFirmwareVersion.Text = version + " (N)";
                                return;
                            }
                        }
                    }
                    else if (int.Parse(version.Trim()) < 84)
                    {
                        Mod1.ThisUnitsFirmwareVersion = version;
                        if (Conversions.ToDouble(version) < 106)
                        {
                            MyProject.Forms.frmMain.ckbCallParking.Enabled = false;
                            MyProject.Forms.frmMain.ckbCallParking.Checked = false;
                        }

                        if (newOrOld == 50) // ascii 2
                            MyProject.Forms.frmMain.lbFirmwareVersion.Text = version + " (2 Port)";
                        else
                        {
                            MyProject.Forms.frmMain.lbFirmwareVersion.Text = version;
                        }
                    }
                }
                else
                {
                    MyProject.Forms.frmMain.lbFirmwareVersion.Text = version;
                }

                if (Mod1.IsCuttingEdge())
                {
                    MyProject.Forms.frmMain.ckbCallParking.Checked = false;
                    MyProject.Forms.frmMain.ckbExtDigits.Checked = false;
                    MyProject.Forms.frmMain.ckbCallParking.Enabled = false;
                    MyProject.Forms.frmMain.ckbExtDigits.Enabled = false;
                    MyProject.Forms.frmMain.ndExtDigits.Enabled = false;
                }

                AlterTimeTabDisplay(!Mod1.IsVertexG);
                AlterStaticDisplay(!Mod1.IsVertexG);

                MyProject.Forms.frmMain.rbCaptureBootup.Visible = !Mod1.IsVertexG;

                AlterDNSAddressDisplay(!Mod1.IsVertexG);
                MyProject.Forms.frmMain.ckbLimitedFormat.Visible = !Mod1.IsVertexG;
                MyProject.Forms.frmMain.Label11.Visible = !Mod1.IsVertexG;
                MyProject.Forms.frmMain.ckbExtraSipFields.Visible = !Mod1.IsVertexG;
                MyProject.Forms.frmMain.ckbCallAccounting.Visible = !Mod1.IsVertexG;
                MyProject.Forms.frmMain.ipCallAccounting.Visible = !Mod1.IsVertexG;
                MyProject.Forms.frmMain.Label8.Visible = !Mod1.IsVertexG;
                MyProject.Forms.frmMain.rbSerial.Visible = !Mod1.IsVertexG;
                MyProject.Forms.frmMain.Label56.Visible = !Mod1.IsVertexG;
                MyProject.Forms.frmMain.Panel1.Visible = !Mod1.IsVertexG;
                MyProject.Forms.frmMain.Label62.Visible = !Mod1.IsVertexG;
                MyProject.Forms.frmMain.Label63.Visible = !Mod1.IsVertexG;
                MyProject.Forms.frmMain.Label64.Visible = !Mod1.IsVertexG;
                MyProject.Forms.frmMain.Button2.Visible = Mod1.IsVertexG;
                if (Mod1.IsVertexG & MyProject.Forms.frmMain.ckbLimitedFormat.Checked)
                    MyProject.Forms.frmMain.ckbLimitedFormat.Checked = false;
            }
        }

        private void AlterDNSAddressDisplay(bool val)
        {
            MyProject.Forms.frmMain.lbDNSAddress.Visible = val;
            MyProject.Forms.frmMain.ipDNSAddress.Visible = val;
            MyProject.Forms.frmMain.btSetDNSAddress.Visible = val;
        }

        private void AlterStaticDisplay(bool val)
        {
            MyProject.Forms.frmMain.rbStatic.Visible = val;
            MyProject.Forms.frmMain.ipUnitIPAddress.Enabled = val;
        }

        private void AlterTimeTabDisplay(bool val)
        {
            MyProject.Forms.frmMain.GroupBox1.Visible = val;
            MyProject.Forms.frmMain.GroupBox2.Visible = val;
            MyProject.Forms.frmMain.GroupBox4.Visible = val;
        }

        private void SetNetworkSettings(string myDHCP, string myUnitMac, byte[] myUnitIP, string mydestPort,
            string myGatewayAdd, byte[] myGatewayIP, string mySIPHostMACAdd, string myDNSIP)
        {
            if (this.InvokeRequired)
            {
                SetNetworkSettingsCallback func = new SetNetworkSettingsCallback(SetNetworkSettings);
                this.Invoke(func, new object[]
                {
                    myDHCP, myUnitMac, myUnitIP, mydestPort, myGatewayAdd, myGatewayIP, mySIPHostMACAdd, myDNSIP
                });
            }
            else
            {
                if (Operators.CompareString(myDHCP, "N", false) == 0)
                {
                    MyProject.Forms.frmMain.rbDHCP.Checked = false;
                    MyProject.Forms.frmMain.rbStatic.Checked = true;
                }
                else if (Operators.CompareString(myDHCP, "Y", false) == 0)
                {
                    MyProject.Forms.frmMain.rbDHCP.Checked = true;
                    MyProject.Forms.frmMain.rbStatic.Checked = false;
                }

                MyProject.Forms.frmMain.lbUnitMAC.Text = myUnitMac;

                MyProject.Forms.frmMain.ipUnitIPAddress.Text = int.Parse(Conversions.ToString(myUnitIP[0])).ToString()
                    + "." + int.Parse(Conversions.ToString(myUnitIP[1])).ToString()
                    + "." + int.Parse(Conversions.ToString(myUnitIP[2])).ToString()
                    + "." + int.Parse(Conversions.ToString(myUnitIP[3])).ToString();

                MyProject.Forms.frmMain.cbDestPort.Text = mydestPort.ToString();
                MyProject.Forms.frmMain.ipGatewayAddress.Text = int.Parse(Conversions.ToString(myGatewayIP[0])).ToString()
                    + "." + int.Parse(Conversions.ToString(myGatewayIP[1])).ToString()
                    + "." + int.Parse(Conversions.ToString(myGatewayIP[2])).ToString()
                    + "." + int.Parse(Conversions.ToString(myGatewayIP[3])).ToString();

                MyProject.Forms.frmMain.miGatewayMACAddress.Text = myGatewayAdd;
                MyProject.Forms.frmMain.miSIPHostMAC.Text = mySIPHostMACAdd;
                MyProject.Forms.frmMain.ipDNSAddress.Text = myDNSIP;
            }
        }

        private void setVC(int number)
        {
            if (this.InvokeRequired)
            {
                SetVCCallback func = new SetVCCallback(setVC);
                this.Invoke(func, new object[] { number });
            }
            else
            {
                MyProject.Forms.frmMain.lbVoiceChannels.Text = number.ToString();
            }
        }

        private void setUnitNumber(string number)
        {
            if (this.InvokeRequired)
            {
                SetUnitNumberCallback func = new SetUnitNumberCallback(setUnitNumber);
                this.Invoke(func, new object[] { number });
            }
            else
            {
                MyProject.Forms.frmMain.tbUnitNumber.Text = number;
            }
        }

        private void setDLST(bool dlstEnabled, short sMonth, short sDay, short sPos, short eMonth, short eDay, short ePos)
        {
            if (this.InvokeRequired)
            {
                SetDLSTCallback func = new SetDLSTCallback(setDLST);
                this.Invoke(func, new object[] { dlstEnabled, sMonth, sDay, sPos, eMonth, eDay, ePos });
            }
            else
            {
                if (dlstEnabled)
                {
                    MyProject.Forms.frmMain.ckbDLST.Checked = true;
                    MyProject.Forms.frmMain.cbDSTS1.SelectedIndex = sPos - 1;
                    MyProject.Forms.frmMain.cbDSTS2.SelectedIndex = sDay - 1;
                    MyProject.Forms.frmMain.cbDSTS3.SelectedIndex = sMonth - 1;
                    MyProject.Forms.frmMain.cbDSTE1.SelectedIndex = ePos - 1;
                    MyProject.Forms.frmMain.cbDSTE2.SelectedIndex = eDay - 1;
                    MyProject.Forms.frmMain.cbDSTE3.SelectedIndex = eMonth - 1;
                }
                else
                {
                    MyProject.Forms.frmMain.ckbDLST.Checked = false;
                }
            }
        }

        private void SendToErrorLogs(byte[] bytes)
        {
            if (this.InvokeRequired)
            {
                SendToErrorLogsCallback func = new SendToErrorLogsCallback(SendToErrorLogs);
                this.Invoke(func, new object[] { bytes });
            }
            else
            {
                MyProject.Forms.FrmVertexPCLogs.GetBytes(bytes);
            }
        }

        private void SendToErrorLogsText(byte[] bytes)
        {
            if (this.InvokeRequired)
            {
                SendToErrorLogsTextCallback func = new SendToErrorLogsTextCallback(SendToErrorLogsText);
                this.Invoke(func, new object[] { bytes });
            }
            else
            {
                MyProject.Forms.FrmVertexPCLogs.GetBytesPart(bytes);
            }
        }

        private void setSerialNumber(string number)
        {
            if (this.InvokeRequired)
            {
                SetSerialNumberCallback func = new SetSerialNumberCallback(setSerialNumber);
                this.Invoke(func, new object[] { number });
            }
            else
            {
                MyProject.Forms.frmMain.lbSerialNumber.Text = number;
            }
        }

        private void SetSimList()
        {
            if (this.InvokeRequired)
            {
                SetSimListCallback func = new SetSimListCallback(SetSimList);
                this.Invoke(func);
            }
            else
            {
                MyProject.Forms.simFilter.updateList();
            }
        }

        private void SetMainDGV()
        {
            if (this.InvokeRequired)
            {
                SetMainDGVCallback func = new SetMainDGVCallback(SetMainDGV);
                this.Invoke(func);
            }
            else
            {
                MyProject.Forms.frmMain.updateMainDGV();
            }
        }

        private void SetPhonesList()
        {
            if (this.InvokeRequired)
            {
                SetPhonesListCallback func = new SetPhonesListCallback(SetPhonesList);
                this.Invoke(func);
            }
            else
            {
                MyProject.Forms.editGroupRouting.updateList();
            }
        }

        private void SetCallList()
        {
            if (this.InvokeRequired)
            {
                SetCallListCallback func = new SetCallListCallback(SetCallList);
                this.Invoke(func);
            }
            else
            {
                MyProject.Forms.callFilter.updateList();
            }
        }
    }
}
