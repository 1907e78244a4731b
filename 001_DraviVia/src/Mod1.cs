using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;
using System;
using System.Drawing;
using System.IO;
using System.Linq;
using System.Windows.Forms;
using DraviVia.My;
namespace DraviVia
{
    sealed partial class Mod1
    {
        /// <summary>
        /// configSettingsDefaults
        /// </summary>
        public static void configSettingsDefaults()
        {
            string str1 = "DefaultParameters.dat";
            string Str = "";
            string Str1 = MyProject.Computer.FileSystem.SpecialDirectories.MyDocuments + "\\CalleRio.com\\VCT";
            if (File.Exists(Str1 + "\\" + str1))
            {
                try
                {
                    StreamReader streamReader = new StreamReader(Str1 + "\\" + str1);
                    try
                    {
                        // The whole file is read into one string, and all the lookups below search
                        // it by position.
                        Str = streamReader.ReadToEnd();
                    }
                    finally
                    {
                        // Closed in finally so the file handle is released even when reading
                        // throws.
                        streamReader.Close();
                    }
                }
                catch (Exception ex)
                {
                    ProjectData.SetProjectError(ex);
                    Exception exception = ex;
                    // A read failure is reported but not thrown again, so execution moves on to
                    // the format check.
                    Interaction.MsgBox("The file could not be loaded:" + exception.ToString(), MsgBoxStyle.OkOnly, null);
                    ProjectData.ClearProjectError();
                }
                // Only a file that begins exactly with "<config>" is parsed. If reading failed
                // above, Str is still empty, so this test fails and the format error is shown
                // instead.
                if (Strings.Left(Str, 8) == "<config>")
                {
                    // Each value is cut out between its opening and closing tag. The start is the
                    // opening tag's position plus the tag's length, for example "<serial>" is 8
                    // characters. If a tag is missing, IndexOf gives -1, so the start becomes 7
                    // and Substring gets a wrong range or throws. Every required tag must be
                    // present, and each must appear first before its closing tag.
                    int num1 = Str.IndexOf("<serial>") + 8;
                    int num2 = Str.IndexOf("</serial>");
                    MyProject.Forms.frmMain.lbSerialNumber.Text = Str.Substring(num1, num2 - num1);
                    int num3 = Str.IndexOf("<fVersion>") + 10;
                    int num4 = Str.IndexOf("</fVersion>");
                    MyProject.Forms.frmMain.lbFirmwareVersion.Text = Str.Substring(num3, num4 - num3);
                    int num5 = Str.IndexOf("<voiceChannels>") + 15;
                    int num6 = Str.IndexOf("</voiceChannels>");
                    MyProject.Forms.frmMain.lbVoiceChannels.Text = Str.Substring(num5, num6 - num5);
                    int num7 = Str.IndexOf("<unitNumber>") + 12;
                    int num8 = Str.IndexOf("</unitNumber>");
                    string Str2 = Str.Substring(num7, num8 - num7);
                    MyProject.Forms.frmMain.tbUnitNumber.Text = Str2;
                    // Setting both "old" and "now" to the same value marks the field as unchanged,
                    // so it counts as the baseline for detecting later edits.
                    Mod1.slData[2].old = Str2;
                    Mod1.slData[2].now = Str2;
                    int num9 = Str.IndexOf("<dhcpTrue>") + 10;
                    int num10 = Str.IndexOf("</dhcpTrue>");
                    // Only the exact text "True" selects DHCP. Anything else, including "true",
                    // selects static addressing.
                    if (Str.Substring(num9, num10 - num9) == "True")
                    {
                        MyProject.Forms.frmMain.rbDHCP.Checked = true;
                        Mod1.slData[9].old = "Y";
                        Mod1.slData[9].now = "Y";
                    }
                    else
                    {
                        MyProject.Forms.frmMain.rbStatic.Checked = true;
                        Mod1.slData[9].old = "N";
                        Mod1.slData[9].now = "N";
                    }
                    int num11 = Str.IndexOf("<unitMAC>") + 9;
                    int num12 = Str.IndexOf("</unitMAC>");
                    string Str3 = Str.Substring(num11, num12 - num11);
                    MyProject.Forms.frmMain.lbUnitMAC.Text = Str3;
                    Mod1.slData[5].old = Str3;
                    Mod1.slData[5].now = Str3;
                    int num13 = Str.IndexOf("<sipHost>") + 9;
                    int num14 = Str.IndexOf("</sipHost>");
                    string Str4 = Str.Substring(num13, num14 - num13);
                    MyProject.Forms.frmMain.miSIPHostMAC.Text = Str4;
                    Mod1.slData[31].old = Str4;
                    Mod1.slData[31].now = Str4;
                    int num15 = Str.IndexOf("<unitIP>") + 8;
                    int num16 = Str.IndexOf("</unitIP>");
                    string Str5 = Str.Substring(num15, num16 - num15);
                    MyProject.Forms.frmMain.ipUnitIPAddress.Text = Str5;
                    Mod1.slData[6].old = Str5;
                    Mod1.slData[6].now = Str5;
                    int num17 = Str.IndexOf("<gatewayIP>") + 11;
                    int num18 = Str.IndexOf("</gatewayIP>");
                    string Str6 = Str.Substring(num17, num18 - num17);
                    MyProject.Forms.frmMain.ipGatewayAddress.Text = Str6;
                    Mod1.slData[11].old = Str6;
                    Mod1.slData[11].now = Str6;
                    int num19 = Str.IndexOf("<gatewayMAC>") + 12;
                    int num20 = Str.IndexOf("</gatewayMAC>");
                    string Str7 = Str.Substring(num19, num20 - num19);
                    MyProject.Forms.frmMain.miGatewayMACAddress.Text = Str7;
                    Mod1.slData[10].old = Str7;
                    Mod1.slData[10].now = Str7;
                    int num21 = Str.IndexOf("<destPort>") + 10;
                    int num22 = Str.IndexOf("</destPort>");
                    string Str8 = Str.Substring(num21, num22 - num21);
                    MyProject.Forms.frmMain.cbDestPort.Text = Str8;
                    Mod1.slData[7].old = Str8;
                    Mod1.slData[7].now = Str8;
                    int num23 = Str.IndexOf("<dns>") + 5;
                    int num24 = Str.IndexOf("</dns>");
                    string Str9 = Str.Substring(num23, num24 - num23);
                    MyProject.Forms.frmMain.ipDNSAddress.Text = Str9;
                    Mod1.slData[12].old = Str9;
                    Mod1.slData[12].now = Str9;
                    int num25 = Str.IndexOf("<timeOffset>") + 12;
                    int num26 = Str.IndexOf("</timeOffset>");
                    string Str10 = Str.Substring(num25, num26 - num25);
                    Mod1.slData[23].old = Str10;
                    Mod1.slData[23].now = Str10;
                    int num27 = Str.IndexOf("<rbTOListTrue>") + 14;
                    int num28 = Str.IndexOf("</rbTOListTrue>");
                    // In list mode only the hours index is read. In entry mode both hours and
                    // minutes are read. Either way the number is used directly as a combo box
                    // index, so it must lie within that box's item range, or setting SelectedIndex
                    // throws.
                    if (Str.Substring(num27, num28 - num27) == "True")
                    {
                        MyProject.Forms.frmMain.rbTOList.Checked = true;
                        int num29 = Str.IndexOf("<timeOffsetHours>") + 17;
                        int num30 = Str.IndexOf("</timeOffsetHours>");
                        int int32 = int.Parse(Str.Substring(num29, num30 - num29));
                        MyProject.Forms.frmMain.cbTimeOffset.SelectedIndex = int32;
                    }
                    else
                    {
                        MyProject.Forms.frmMain.rbTOEnter.Checked = true;
                        int num29 = Str.IndexOf("<timeOffsetHours>") + 17;
                        int num30 = Str.IndexOf("</timeOffsetHours>");
                        int int32_1 = int.Parse(Str.Substring(num29, num30 - num29));
                        int num31 = Str.IndexOf("<timeOffsetMins>") + 16;
                        int num32 = Str.IndexOf("</timeOffsetMins>");
                        int int32_2 = int.Parse(Str.Substring(num31, num32 - num31));
                        MyProject.Forms.frmMain.cbTOHours.SelectedIndex = int32_1;
                        MyProject.Forms.frmMain.cbTOMins.SelectedIndex = int32_2;
                    }
                    int num33 = Str.IndexOf("<hexDLST>") + 9;
                    int num34 = Str.IndexOf("</hexDLST>");
                    string Str11 = Str.Substring(num33, num34 - num33);
                    Mod1.slData[28].old = Str11;
                    Mod1.slData[28].now = Str11;
                    int num35 = Str.IndexOf("<dlst>") + 6;
                    int num36 = Str.IndexOf("</dlst>");
                    string Str12 = Str.Substring(num35, num36 - num35);
                    // The six daylight-saving indexes are read only when the flag is exactly "Y".
                    // Otherwise the combo boxes keep their current values and only the check box
                    // is cleared.
                    if (Str12 == "Y")
                    {
                        int num29 = Str.IndexOf("<dlstStartPos>") + 14;
                        int num30 = Str.IndexOf("</dlstStartPos>");
                        int int32_1 = int.Parse(Str.Substring(num29, num30 - num29));
                        int num31 = Str.IndexOf("<dlstStartDay>") + 14;
                        int num32 = Str.IndexOf("</dlstStartDay>");
                        int int32_2 = int.Parse(Str.Substring(num31, num32 - num31));
                        int num37 = Str.IndexOf("<dlstStartMonth>") + 16;
                        int num38 = Str.IndexOf("</dlstStartMonth>");
                        int int32_3 = int.Parse(Str.Substring(num37, num38 - num37));
                        int num39 = Str.IndexOf("<dlstEndPos>") + 12;
                        int num40 = Str.IndexOf("</dlstEndPos>");
                        int int32_4 = int.Parse(Str.Substring(num39, num40 - num39));
                        int num41 = Str.IndexOf("<dlstEndDay>") + 12;
                        int num42 = Str.IndexOf("</dlstEndDay>");
                        int int32_5 = int.Parse(Str.Substring(num41, num42 - num41));
                        int num43 = Str.IndexOf("<dlstEndMonth>") + 14;
                        int num44 = Str.IndexOf("</dlstEndMonth>");
                        int int32_6 = int.Parse(Str.Substring(num43, num44 - num43));
                        MyProject.Forms.frmMain.cbDSTS1.SelectedIndex = int32_1;
                        MyProject.Forms.frmMain.cbDSTS2.SelectedIndex = int32_2;
                        MyProject.Forms.frmMain.cbDSTS3.SelectedIndex = int32_3;
                        MyProject.Forms.frmMain.cbDSTE1.SelectedIndex = int32_4;
                        MyProject.Forms.frmMain.cbDSTE2.SelectedIndex = int32_5;
                        MyProject.Forms.frmMain.cbDSTE3.SelectedIndex = int32_6;
                        MyProject.Forms.frmMain.ckbDLST.Checked = true;
                    }
                    else
                    {
                        MyProject.Forms.frmMain.ckbDLST.Checked = false;
                    }
                    int num45 = Str.IndexOf("<tServer1>") + 10;
                    int num46 = Str.IndexOf("</tServer1>");
                    string Str13 = Str.Substring(num45, num46 - num45);
                    // Spaces are removed only for the text shown on screen. The stored old/now
                    // values keep the spaces, so the displayed text and the stored value can
                    // differ.
                    MyProject.Forms.frmMain.tbTimeServer1.Text = Str13.Replace(" ", "");
                    Mod1.slData[24].old = Str13;
                    Mod1.slData[24].now = Str13;
                    int num47 = Str.IndexOf("<tServer2>") + 10;
                    int num48 = Str.IndexOf("</tServer2>");
                    string Str14 = Str.Substring(num47, num48 - num47);
                    MyProject.Forms.frmMain.tbTimeServer2.Text = Str14.Replace(" ", "");
                    Mod1.slData[25].old = Str14;
                    Mod1.slData[25].now = Str14;
                    int num49 = Str.IndexOf("<tServer3>") + 10;
                    int num50 = Str.IndexOf("</tServer3>");
                    string Str15 = Str.Substring(num49, num50 - num49);
                    MyProject.Forms.frmMain.tbTimeServer3.Text = Str15.Replace(" ", "");
                    Mod1.slData[26].old = Str15;
                    Mod1.slData[26].now = Str15;
                    int num51 = Str.IndexOf("<tServer4>") + 10;
                    int num52 = Str.IndexOf("</tServer4>");
                    string Str16 = Str.Substring(num51, num52 - num51);
                    MyProject.Forms.frmMain.tbTimeServer4.Text = Str16.Replace(" ", "");
                    Mod1.slData[27].old = Str16;
                    Mod1.slData[27].now = Str16;
                    int num53 = Str.IndexOf("<mode>") + 6;
                    int num54 = Str.IndexOf("</mode>");
                    string Str17 = Str.Substring(num53, num54 - num53);
                    Mod1.slData[15].old = Str17;
                    Mod1.slData[15].now = Str17;
                    int num55 = Str.IndexOf("<ipBroadcast>") + 13;
                    int num56 = Str.IndexOf("</ipBroadcast>");
                    string Str18 = Str.Substring(num55, num56 - num55);
                    Mod1.slData[13].old = Str18;
                    Mod1.slData[13].now = Str18;
                    int num57 = Str.IndexOf("<baud>") + 6;
                    int num58 = Str.IndexOf("</baud>");
                    string Str19 = Str.Substring(num57, num58 - num57);
                    Mod1.slData[22].old = Str19;
                    Mod1.slData[22].now = Str19;
                    // The baud value is shown only in serial mode, and the broadcast address only
                    // in "I" mode. Both are still stored for every mode.
                    if (Str17 == "I")
                    {
                        MyProject.Forms.frmMain.rbBroadcast.Checked = true;
                        MyProject.Forms.frmMain.ipDestination.Text = Str18;
                    }
                    else if (Str17 == "G")
                    {
                        MyProject.Forms.frmMain.rbSR.Checked = true;
                    }
                    else if (Str17 == "S")
                    {
                        MyProject.Forms.frmMain.rbSerial.Checked = true;
                        // Only "1", "3" and "9" are recognised here. Any other value reports an
                        // error, but the value is still kept in slData[22].
                        if (Str19 == "1")
                            MyProject.Forms.frmMain.rb1200.Checked = true;
                        else if (Str19 == "3")
                            MyProject.Forms.frmMain.rb38400.Checked = true;
                        else if (Str19 == "9")
                            MyProject.Forms.frmMain.rb9600.Checked = true;
                        else
                            Interaction.MsgBox("Error loading baud rate.", MsgBoxStyle.OkOnly, null);
                    }
                    else
                        Interaction.MsgBox("Error loading data format mode.", MsgBoxStyle.OkOnly, null);
                    int num59 = Str.IndexOf("<callAccIP>") + 11;
                    int num60 = Str.IndexOf("</callAccIP>");
                    string Str20 = Str.Substring(num59, num60 - num59);
                    Mod1.slData[14].now = Str20;
                    Mod1.slData[14].old = Str20;
                    // Any of these zero forms, or an empty value, is treated as turning call
                    // accounting off. In that case the address box is left as it is.
                    if (Str20 == "0.0.0.0" | Str20 == "00.00.00.00" | Str20 == "000.000.000.000" | Str20 == "")
                        MyProject.Forms.frmMain.ckbCallAccounting.Checked = false;
                    else
                    {
                        MyProject.Forms.frmMain.ckbCallAccounting.Checked = true;
                        MyProject.Forms.frmMain.ipCallAccounting.Text = Str20;
                    }
                    int num61 = Str.IndexOf("<limitedFormat>") + 15;
                    int num62 = Str.IndexOf("</limitedFormat>");
                    string Str21 = Str.Substring(num61, num62 - num61);
                    Mod1.slData[17].now = Str21;
                    Mod1.slData[17].old = Str21;
                    if (Str21 == "L")
                        MyProject.Forms.frmMain.ckbLimitedFormat.Checked = true;
                    else
                    {
                        MyProject.Forms.frmMain.ckbLimitedFormat.Checked = false;
                    }
                    int num63 = Str.IndexOf("<oput>") + 6;
                    int num64 = Str.IndexOf("</oput>");
                    string Str22 = Str.Substring(num63, num64 - num63);
                    Mod1.slData[18].old = Str22;
                    Mod1.slData[18].now = Str22;
                    // An output value other than "S", "E" or "B" leaves all three radio buttons as
                    // they were.
                    if (Str22 == "S")
                        MyProject.Forms.frmMain.rbDLStart.Checked = true;
                    else if (Str22 == "E")
                        MyProject.Forms.frmMain.rbDLEnd.Checked = true;
                    else if (Str22 == "B")
                        MyProject.Forms.frmMain.rbDLBoth.Checked = true;
                    int num65 = Str.IndexOf("<outbound>") + 10;
                    int num66 = Str.IndexOf("</outbound>");
                    string Str23 = Str.Substring(num65, num66 - num65);
                    Mod1.slData[20].old = Str23;
                    Mod1.slData[20].now = Str23;
                    if (Str23 == "Y")
                        MyProject.Forms.frmMain.ckbOutbound.Checked = true;
                    else
                    {
                        MyProject.Forms.frmMain.ckbOutbound.Checked = false;
                    }
                    int num67 = Str.IndexOf("<detailed>") + 10;
                    int num68 = Str.IndexOf("</detailed>");
                    string Str24 = Str.Substring(num67, num68 - num67);
                    Mod1.slData[21].old = Str24;
                    Mod1.slData[21].now = Str24;
                    if (Str24 == "Y")
                        MyProject.Forms.frmMain.ckbDetailed.Checked = true;
                    else
                    {
                        MyProject.Forms.frmMain.ckbDetailed.Checked = false;
                    }
                    int num69 = Str.IndexOf("<leading>") + 9;
                    int num70 = Str.IndexOf("</leading>");
                    string Str25 = Str.Substring(num69, num70 - num69);
                    Mod1.slData[16].old = Str25;
                    Mod1.slData[16].now = Str25;
                    if (Str25 == "Y")
                        MyProject.Forms.frmMain.ckbDollar.Checked = true;
                    else
                    {
                        MyProject.Forms.frmMain.ckbDollar.Checked = false;
                    }
                    // The optional tags are found by searching for their bare name. Any other text
                    // holding "dups", such as a station name, also enters this branch, and then
                    // IndexOf returns -1 for the real tag. The closing tag is matched without its
                    // ">", which is enough to find where the number ends.
                    if (Str.Contains("dups"))
                    {
                        int num29 = Str.IndexOf("<dups>") + 6;
                        int num30 = Str.IndexOf("</dups");
                        int int32 = int.Parse(Str.Substring(num29, num30 - num29));
                        MyProject.Forms.frmMain.ndMultiPackets.Enabled = true;
                        MyProject.Forms.frmMain.btnSetDups.Enabled = true;
                        MyProject.Forms.frmMain.btnSetDups.BackColor = Color.FromArgb(byte.MaxValue, byte.MaxValue, 192);
                        // The number is parsed with int.Parse, so text that is not a number
                        // throws. The value must also lie inside the control's Minimum to Maximum
                        // range.
                        MyProject.Forms.frmMain.ndMultiPackets.Value = new Decimal(int32);
                    }
                    if (Str.Contains("leadingDigits"))
                    {
                        int num29 = Str.IndexOf("<leadingDigits>") + 15;
                        int num30 = Str.IndexOf("</leadingDigits");
                        int int32 = int.Parse(Str.Substring(num29, num30 - num29));
                        MyProject.Forms.frmMain.ndOmitLeadingDigits.Value = new Decimal(int32);
                    }
                    if (Str.Contains("leadingChars"))
                    {
                        int num29 = Str.IndexOf("<leadingChars>") + 14;
                        int num30 = Str.IndexOf("</leadingChars");
                        int int32 = int.Parse(Str.Substring(num29, num30 - num29));
                        MyProject.Forms.frmMain.ndOmitLeadingChars.Value = new Decimal(int32);
                        Mod1.slData[34].old = Conversions.ToString(int32);
                        // Here "old" holds the value read from the file and "now" holds one more
                        // than that. For example, a stored 3 gives old "3" and now "4", so the two
                        // differ until the closing step sets now back to "0".
                        Mod1.slData[34].now = Conversions.ToString(int32 + 1);
                    }
                    if (Str.Contains("extraSIP"))
                    {
                        int num29 = Str.IndexOf("<extraSIP>") + 10;
                        int num30 = Str.IndexOf("</extraSIP");
                        string Str26 = "N";
                        string Str27 = Str.Substring(num29, num30 - num29);
                        if (Str27 == "1")
                            Str26 = "Y";
                        // The earlier safe-mode value is kept here and put back after the send, so
                        // this one push does not change the mode the rest of the program sees.
                        bool bool1 = Mod1.mySafeMode;
                        Mod1.mySafeMode = true;
                        Mod1.skipSettingLeadingChars = true;
                        Mod1.settingThis = "SNDD";
                        Mod1.slData[30].sent = Str26;
                        Mod1.overallConnected = false;
                        // Opens the connection, sends one option to the unit, then closes it
                        // again. The check box below follows slData[30].received, not the value
                        // read from the file, so it shows what the unit reported back.
                        Mod1.udpConnect("", "");
                        // The value sent is "Y" only when the file holds "1" for extraSIP. Any
                        // other content sends "N".
                        Mod1.udpSendMessage("^^VxWSNDD" + Str26);
                        Mod1.udpDisconnect();
                        Mod1.isSaved();
                        if (Mod1.slData[30].received == "Y")
                            MyProject.Forms.frmMain.ckbExtraSipFields.Checked = true;
                        else
                        {
                            MyProject.Forms.frmMain.ckbExtraSipFields.Checked = false;
                        }
                        Mod1.skipSettingLeadingChars = false;
                        Mod1.settingLeadingChars = false;
                        Mod1.mySafeMode = bool1;
                    }
                    int num71 = Str.IndexOf("<grEntries>") + 11;
                    int num72 = Str.IndexOf("</grEntries>");
                    // grEntries is required and must parse as an integer. A value of zero or less
                    // skips record parsing and only empties the table.
                    int int32_7 = int.Parse(Str.Substring(num71, num72 - num71));
                    Mod1.grEntries = int32_7;
                    // grEntriesOld and grDataOld mirror the loaded values. This lets later code
                    // compare edits against what was loaded.
                    Mod1.grEntriesOld = Mod1.grEntries;
                    if (int32_7 > 0)
                    {
                        // The block of station records starts at the first "<s>" and runs to one
                        // character before the end of the text, so the last character is left out
                        // of the working copy.
                        int num29 = Str.IndexOf("<s>");
                        int num30 = Str.Length - num29 - 1;
                        string Str26 = Str.Substring(num29, num30);
                        int num31 = int32_7 - 1;
                        // Reads exactly grEntries records in order. Each record must hold "<s>",
                        // "<c>", "<p>" and "<i>" in that order, and there must be at least as many
                        // records as the count says.
                        for (int index = 0; index <= num31; ++index)
                        {
                            int num32 = Str26.IndexOf("<s>") + 3;
                            int num37 = Str26.IndexOf("</s>");
                            Mod1.grData[index].stationName = Str26.Substring(num32, num37 - num32);
                            Mod1.grDataOld[index].stationName = Mod1.grData[index].stationName;
                            int num38 = Str26.IndexOf("<c>") + 3;
                            int num39 = Str26.IndexOf("</c>");
                            Mod1.grData[index].comIP = Str26.Substring(num38, num39 - num38);
                            Mod1.grDataOld[index].comIP = Mod1.grData[index].comIP;
                            int num40 = Str26.IndexOf("<p>") + 3;
                            int num41 = Str26.IndexOf("</p>");
                            Mod1.grData[index].phoneMAC = Str26.Substring(num40, num41 - num40);
                            Mod1.grDataOld[index].phoneMAC = Mod1.grData[index].phoneMAC;
                            int num42 = Str26.IndexOf("<i>") + 3;
                            int num43 = Str26.IndexOf("</i>");
                            Mod1.grData[index].phoneID = Str26.Substring(num42, num43 - num42);
                            Mod1.grDataOld[index].phoneID = Mod1.grData[index].phoneID;
                            // Drops everything through this record's "</i>" (4 characters) so the
                            // next pass finds the following record's tags first. The rest of
                            // the text is kept whole.
                            Str26 = Str26.Substring(num43 + 4);
                        }
                        // The grid is cleared before rows are added, so row index i matches
                        // grData[i].
                        MyProject.Forms.frmMain.dgvMainRoutingTable.Rows.Clear();
                        int num44 = Mod1.grEntries - 1;
                        for (int index = 0; index <= num44; ++index)
                        {
                            MyProject.Forms.frmMain.dgvMainRoutingTable.Rows.Add();
                            MyProject.Forms.frmMain.dgvMainRoutingTable.Rows[index].Cells[0].Value = Mod1.grData[index].stationName;
                            MyProject.Forms.frmMain.dgvMainRoutingTable.Rows[index].Cells[1].Value = Mod1.grData[index].comIP;
                            MyProject.Forms.frmMain.dgvMainRoutingTable.Rows[index].Cells[2].Value = Mod1.grData[index].phoneMAC;
                            MyProject.Forms.frmMain.dgvMainRoutingTable.Rows[index].Cells[3].Value = Mod1.grData[index].phoneID;
                        }
                    }
                    else
                        MyProject.Forms.frmMain.dgvMainRoutingTable.Rows.Clear();
                    // This is reached only after a fully parsed file, so the location label turns
                    // green only on success.
                    MyProject.Forms.frmMain.lbLocation.Text = "Location: Defaults";
                    MyProject.Forms.frmMain.lbLocation.ForeColor = Color.Green;
                    MyProject.Forms.LogWindow.disableButtons();
                    Mod1.tMsgBox("Loading Defaults", true, 1000, true, false);
                }
                else
                {
                    Interaction.MsgBox("File seems to be in incorrect format.", MsgBoxStyle.OkOnly, null);
                    MyProject.Forms.frmMain.lbLocation.Text = "Location: Error loading from defaults";
                    MyProject.Forms.frmMain.lbLocation.ForeColor = Color.Red;
                }
            }
            else
            {
                Interaction.MsgBox("DefaultParameters.dat file not found. Please contact a CalleRio.com representative for help.", MsgBoxStyle.OkOnly, null);
                MyProject.Forms.frmMain.lbLocation.Text = "Location: Error loading from defaults";
                MyProject.Forms.frmMain.lbLocation.ForeColor = Color.Red;
            }
            // The screen is synced, and the network check timer is started, even when the file was
            // missing or in the wrong format.
            Mod1.sync(true);
            // This runs after sync on every path, including the error paths, so slData[34].now
            // always ends as "0".
            Mod1.slData[34].now = Conversions.ToString(0);
            Mod1.LoadingApp = true;
            MyProject.Forms.frmMain.timerNicCheck.Enabled = true;
        }
    }
}
