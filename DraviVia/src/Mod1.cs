/*
 * Loads saved default device settings from a file in the user's Documents folder and copies each
 * value into the main form's controls and into the shared slData slots. The file is read as one
 * string. Each field is cut out with IndexOf and Substring on fixed tag strings, not with an XML
 * parser. A list of routing records fills grData, grDataOld and the routing grid. When an extraSIP
 * tag is present, its setting is also sent to the device over UDP. Whatever the outcome of
 * loading, the method ends by calling sync(true), resetting slot 34, setting LoadingApp and
 * starting the NIC check timer.
 */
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
            // The defaults come from this one file name inside a subfolder of the current user's
            // Documents directory. Folder and name are joined with a literal backslash, so the
            // path is Windows style.
            string defaultFile = "DefaultParameters.dat";
            string defaultXML = "";
            string defaultXMLPath = MyProject.Computer.FileSystem.SpecialDirectories.MyDocuments + "\\CalleRio.com\\VCT";
            // When the file is missing, nothing is parsed: the else branch shows a message and
            // turns the location label red, but the closing steps after this if still run.
            if (File.Exists(defaultXMLPath + "\\" + defaultFile))
            {
                try
                {
                    // The inner try/finally closes the reader whether or not ReadToEnd throws. The
                    // outer catch then shows any open or read error with the full exception text,
                    // so the error does not escape from this block.
                    StreamReader streamReader = new StreamReader(defaultXMLPath + "\\" + defaultFile);
                    try
                    {
                        defaultXML = streamReader.ReadToEnd();
                    }
                    finally
                    {
                        streamReader.Close();
                    }
                }
                catch (Exception ex)
                {
                    // SetProjectError and ClearProjectError keep the Visual Basic runtime's Err
                    // state in step with the caught exception; they neither rethrow nor stop the
                    // method.
                    ProjectData.SetProjectError(ex);
                    Interaction.MsgBox("The file could not be loaded:" + ex.ToString(), MsgBoxStyle.OkOnly, null);
                    ProjectData.ClearProjectError();
                }
                // Only a file that begins exactly with "<config>" is parsed. If reading failed
                // above, defaultXML is still empty, so this test fails and the format error is shown
                // instead.
                if (Strings.Left(defaultXML, 8) == "<config>")
                {
                    // Each field is cut out by position: start is the index of the opening tag
                    // plus that tag's length (8 for "<serial>"), and end is the index of the
                    // closing tag. For "<config><serial>A1</serial>", "<serial>" is at 8, so start
                    // is 16; "</serial>" is at 18, and Substring(16, 2) gives "A1". Only the first
                    // occurrence of a tag is used. If a tag is absent, IndexOf returns -1 and
                    // Substring throws ArgumentOutOfRangeException, which leaves this method
                    // because the try above covers only the read.
                    int serialStart = defaultXML.IndexOf("<serial>") + 8;
                    int serialEnd = defaultXML.IndexOf("</serial>");
                    // Serial number, firmware version and voice channel count go only to labels;
                    // unlike most later fields, they are not stored in slData.
                    MyProject.Forms.frmMain.lbSerialNumber.Text = defaultXML.Substring(serialStart, serialEnd - serialStart);
                    int fVersionStart = defaultXML.IndexOf("<fVersion>") + 10;
                    int fVersionEnd = defaultXML.IndexOf("</fVersion>");
                    MyProject.Forms.frmMain.lbFirmwareVersion.Text = defaultXML.Substring(fVersionStart, fVersionEnd - fVersionStart);
                    int voiceChannelsStart = defaultXML.IndexOf("<voiceChannels>") + 15;
                    int voiceChannelsEnd = defaultXML.IndexOf("</voiceChannels>");
                    MyProject.Forms.frmMain.lbVoiceChannels.Text = defaultXML.Substring(voiceChannelsStart, voiceChannelsEnd - voiceChannelsStart);
                    int unitNumberStart = defaultXML.IndexOf("<unitNumber>") + 12;
                    int unitNumberEnd = defaultXML.IndexOf("</unitNumber>");
                    // From here on, most values go to a form control and to one slData slot, with
                    // old and now set to the same string, so both copies agree after loading for
                    // every field handled this way.
                    string defaultDXNumber = defaultXML.Substring(unitNumberStart, unitNumberEnd - unitNumberStart);
                    MyProject.Forms.frmMain.tbUnitNumber.Text = defaultDXNumber;
                    Mod1.slData[2].old = defaultDXNumber;
                    Mod1.slData[2].now = defaultDXNumber;
                    int dhcpTrueStart = defaultXML.IndexOf("<dhcpTrue>") + 10;
                    int dhcpTrueEnd = defaultXML.IndexOf("</dhcpTrue>");
                    // The comparison is exact and case-sensitive: only "True" selects DHCP and
                    // stores "Y" in slot 9. Any other text, including "true" or an empty value,
                    // selects static addressing and stores "N".
                    if (defaultXML.Substring(dhcpTrueStart, dhcpTrueEnd - dhcpTrueStart) == "True")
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
                    int unitMACStart = defaultXML.IndexOf("<unitMAC>") + 9;
                    int unitMACEnd = defaultXML.IndexOf("</unitMAC>");
                    string defaultMACAddress = defaultXML.Substring(unitMACStart, unitMACEnd - unitMACStart);
                    MyProject.Forms.frmMain.lbUnitMAC.Text = defaultMACAddress;
                    Mod1.slData[5].old = defaultMACAddress;
                    Mod1.slData[5].now = defaultMACAddress;
                    int sipHostStart = defaultXML.IndexOf("<sipHost>") + 9;
                    int sipHostEnd = defaultXML.IndexOf("</sipHost>");
                    string defaultSIPHostMAC = defaultXML.Substring(sipHostStart, sipHostEnd - sipHostStart);
                    MyProject.Forms.frmMain.miSIPHostMAC.Text = defaultSIPHostMAC;
                    Mod1.slData[31].old = defaultSIPHostMAC;
                    Mod1.slData[31].now = defaultSIPHostMAC;
                    int unitIPStart = defaultXML.IndexOf("<unitIP>") + 8;
                    int unitIPEnd = defaultXML.IndexOf("</unitIP>");
                    string defaultUnitIP = defaultXML.Substring(unitIPStart, unitIPEnd - unitIPStart);
                    MyProject.Forms.frmMain.ipUnitIPAddress.Text = defaultUnitIP;
                    Mod1.slData[6].old = defaultUnitIP;
                    Mod1.slData[6].now = defaultUnitIP;
                    int gatewayIPStart = defaultXML.IndexOf("<gatewayIP>") + 11;
                    int gatewayIPEnd = defaultXML.IndexOf("</gatewayIP>");
                    string defaultGatewayIP = defaultXML.Substring(gatewayIPStart, gatewayIPEnd - gatewayIPStart);
                    MyProject.Forms.frmMain.ipGatewayAddress.Text = defaultGatewayIP;
                    Mod1.slData[11].old = defaultGatewayIP;
                    Mod1.slData[11].now = defaultGatewayIP;
                    int gatewayMACStart = defaultXML.IndexOf("<gatewayMAC>") + 12;
                    int gatewayMACEnd = defaultXML.IndexOf("</gatewayMAC>");
                    string defaultGatewayMAC = defaultXML.Substring(gatewayMACStart, gatewayMACEnd - gatewayMACStart);
                    MyProject.Forms.frmMain.miGatewayMACAddress.Text = defaultGatewayMAC;
                    Mod1.slData[10].old = defaultGatewayMAC;
                    Mod1.slData[10].now = defaultGatewayMAC;
                    int destPortStart = defaultXML.IndexOf("<destPort>") + 10;
                    int destPortEnd = defaultXML.IndexOf("</destPort>");
                    string defaultDestPort = defaultXML.Substring(destPortStart, destPortEnd - destPortStart);
                    MyProject.Forms.frmMain.cbDestPort.Text = defaultDestPort;
                    Mod1.slData[7].old = defaultDestPort;
                    Mod1.slData[7].now = defaultDestPort;
                    int dnsStart = defaultXML.IndexOf("<dns>") + 5;
                    int dnsEnd = defaultXML.IndexOf("</dns>");
                    string defaultDNS = defaultXML.Substring(dnsStart, dnsEnd - dnsStart);
                    MyProject.Forms.frmMain.ipDNSAddress.Text = defaultDNS;
                    Mod1.slData[12].old = defaultDNS;
                    Mod1.slData[12].now = defaultDNS;
                    int timeOffsetStart = defaultXML.IndexOf("<timeOffset>") + 12;
                    int timeOffsetEnd = defaultXML.IndexOf("</timeOffset>");
                    // The raw time offset string goes only to slot 23; the visible offset controls
                    // are set from the separate hours and minutes tags below.
                    string defaultTimeOffset = defaultXML.Substring(timeOffsetStart, timeOffsetEnd - timeOffsetStart);
                    Mod1.slData[23].old = defaultTimeOffset;
                    Mod1.slData[23].now = defaultTimeOffset;
                    int rbTOListTrueStart = defaultXML.IndexOf("<rbTOListTrue>") + 14;
                    int rbTOListTrueEnd = defaultXML.IndexOf("</rbTOListTrue>");
                    // Exactly "True" selects list mode, where timeOffsetHours is the selected
                    // index of cbTimeOffset. Otherwise manual mode reads timeOffsetHours and
                    // timeOffsetMins as indices into the hours and minutes boxes. In both branches
                    // the numbers are list positions, so text that is not an integer throws from
                    // int.Parse, and a number outside a box's item range throws from
                    // SelectedIndex.
                    if (defaultXML.Substring(rbTOListTrueStart, rbTOListTrueEnd - rbTOListTrueStart) == "True")
                    {
                        MyProject.Forms.frmMain.rbTOList.Checked = true;
                        int fileStartPos = defaultXML.IndexOf("<timeOffsetHours>") + 17;
                        int fileEndPos = defaultXML.IndexOf("</timeOffsetHours>");
                        int defaultTOHoursPos = int.Parse(defaultXML.Substring(fileStartPos, fileEndPos - fileStartPos));
                        MyProject.Forms.frmMain.cbTimeOffset.SelectedIndex = defaultTOHoursPos;
                    }
                    else
                    {
                        MyProject.Forms.frmMain.rbTOEnter.Checked = true;
                        int hoursStart = defaultXML.IndexOf("<timeOffsetHours>") + 17;
                        int hoursEnd = defaultXML.IndexOf("</timeOffsetHours>");
                        int defaultTOHoursInt = int.Parse(defaultXML.Substring(hoursStart, hoursEnd - hoursStart));
                        int minsStart = defaultXML.IndexOf("<timeOffsetMins>") + 16;
                        int minsEnd = defaultXML.IndexOf("</timeOffsetMins>");
                        int defaultTOMinsInt = int.Parse(defaultXML.Substring(minsStart, minsEnd - minsStart));
                        MyProject.Forms.frmMain.cbTOHours.SelectedIndex = defaultTOHoursInt;
                        MyProject.Forms.frmMain.cbTOMins.SelectedIndex = defaultTOMinsInt;
                    }
                    int hexDLSTStart = defaultXML.IndexOf("<hexDLST>") + 9;
                    int hexDLSTEnd = defaultXML.IndexOf("</hexDLST>");
                    // hexDLST is kept only as raw text in slot 28; no control is set from it.
                    string hexDLSTDefault = defaultXML.Substring(hexDLSTStart, hexDLSTEnd - hexDLSTStart);
                    Mod1.slData[28].old = hexDLSTDefault;
                    Mod1.slData[28].now = hexDLSTDefault;
                    int dlstFlagStart = defaultXML.IndexOf("<dlst>") + 6;
                    int dlstFlagEnd = defaultXML.IndexOf("</dlst>");
                    string dlstFlag = defaultXML.Substring(dlstFlagStart, dlstFlagEnd - dlstFlagStart);
                    // Only "Y" turns daylight saving on. All six start and end numbers are parsed
                    // before any combo box changes, so one bad number leaves all six boxes as they
                    // were. Each number is used as a list index, not as a day or month value.
                    if (dlstFlag == "Y")
                    {
                        int startPosStart = defaultXML.IndexOf("<dlstStartPos>") + 14;
                        int startPosEnd = defaultXML.IndexOf("</dlstStartPos>");
                        int dlstStartPosInt = int.Parse(defaultXML.Substring(startPosStart, startPosEnd - startPosStart));
                        int startDayStart = defaultXML.IndexOf("<dlstStartDay>") + 14;
                        int startDayEnd = defaultXML.IndexOf("</dlstStartDay>");
                        int dlstStartDayInt = int.Parse(defaultXML.Substring(startDayStart, startDayEnd - startDayStart));
                        int startMonthStart = defaultXML.IndexOf("<dlstStartMonth>") + 16;
                        int startMonthEnd = defaultXML.IndexOf("</dlstStartMonth>");
                        int dlstStartMonthInt = int.Parse(defaultXML.Substring(startMonthStart, startMonthEnd - startMonthStart));
                        int endPosStart = defaultXML.IndexOf("<dlstEndPos>") + 12;
                        int endPosEnd = defaultXML.IndexOf("</dlstEndPos>");
                        int dlstEndPosInt = int.Parse(defaultXML.Substring(endPosStart, endPosEnd - endPosStart));
                        int endDayStart = defaultXML.IndexOf("<dlstEndDay>") + 12;
                        int endDayEnd = defaultXML.IndexOf("</dlstEndDay>");
                        int dlstEndDayInt = int.Parse(defaultXML.Substring(endDayStart, endDayEnd - endDayStart));
                        int endMonthStart = defaultXML.IndexOf("<dlstEndMonth>") + 14;
                        int endMonthEnd = defaultXML.IndexOf("</dlstEndMonth>");
                        int dlstEndMonthInt = int.Parse(defaultXML.Substring(endMonthStart, endMonthEnd - endMonthStart));
                        MyProject.Forms.frmMain.cbDSTS1.SelectedIndex = dlstStartPosInt;
                        MyProject.Forms.frmMain.cbDSTS2.SelectedIndex = dlstStartDayInt;
                        MyProject.Forms.frmMain.cbDSTS3.SelectedIndex = dlstStartMonthInt;
                        MyProject.Forms.frmMain.cbDSTE1.SelectedIndex = dlstEndPosInt;
                        MyProject.Forms.frmMain.cbDSTE2.SelectedIndex = dlstEndDayInt;
                        MyProject.Forms.frmMain.cbDSTE3.SelectedIndex = dlstEndMonthInt;
                        MyProject.Forms.frmMain.ckbDLST.Checked = true;
                    }
                    else
                    {
                        MyProject.Forms.frmMain.ckbDLST.Checked = false;
                    }
                    int tServer1Start = defaultXML.IndexOf("<tServer1>") + 10;
                    int tServer1End = defaultXML.IndexOf("</tServer1>");
                    string tServer1String = defaultXML.Substring(tServer1Start, tServer1End - tServer1Start);
                    MyProject.Forms.frmMain.tbTimeServer1.Text = tServer1String.Replace(" ", "");
                    Mod1.slData[24].old = tServer1String;
                    Mod1.slData[24].now = tServer1String;
                    int tServer2Start = defaultXML.IndexOf("<tServer2>") + 10;
                    int tServer2End = defaultXML.IndexOf("</tServer2>");
                    string tServer2String = defaultXML.Substring(tServer2Start, tServer2End - tServer2Start);
                    MyProject.Forms.frmMain.tbTimeServer2.Text = tServer2String.Replace(" ", "");
                    Mod1.slData[25].old = tServer2String;
                    Mod1.slData[25].now = tServer2String;
                    int tServer3Start = defaultXML.IndexOf("<tServer3>") + 10;
                    int tServer3End = defaultXML.IndexOf("</tServer3>");
                    string tServer3String = defaultXML.Substring(tServer3Start, tServer3End - tServer3Start);
                    MyProject.Forms.frmMain.tbTimeServer3.Text = tServer3String.Replace(" ", "");
                    Mod1.slData[26].old = tServer3String;
                    Mod1.slData[26].now = tServer3String;
                    int tServer4Start = defaultXML.IndexOf("<tServer4>") + 10;
                    int tServer4End = defaultXML.IndexOf("</tServer4>");
                    string tServer4String = defaultXML.Substring(tServer4Start, tServer4End - tServer4Start);
                    MyProject.Forms.frmMain.tbTimeServer4.Text = tServer4String.Replace(" ", "");
                    Mod1.slData[27].old = tServer4String;
                    Mod1.slData[27].now = tServer4String;
                    int modeStart = defaultXML.IndexOf("<mode>") + 6;
                    int modeEnd = defaultXML.IndexOf("</mode>");
                    // Mode, broadcast address and baud code are all stored before the mode is
                    // examined, so slots 15, 13 and 22 are filled even when the mode turns out to
                    // be unknown.
                    string tmpMode = defaultXML.Substring(modeStart, modeEnd - modeStart);
                    Mod1.slData[15].old = tmpMode;
                    Mod1.slData[15].now = tmpMode;
                    int ipBroadcastStart = defaultXML.IndexOf("<ipBroadcast>") + 13;
                    int ipBroadcastEnd = defaultXML.IndexOf("</ipBroadcast>");
                    string tmpIPBr = defaultXML.Substring(ipBroadcastStart, ipBroadcastEnd - ipBroadcastStart);
                    Mod1.slData[13].old = tmpIPBr;
                    Mod1.slData[13].now = tmpIPBr;
                    int baudStart = defaultXML.IndexOf("<baud>") + 6;
                    int baudEnd = defaultXML.IndexOf("</baud>");
                    string tmpBaud = defaultXML.Substring(baudStart, baudEnd - baudStart);
                    Mod1.slData[22].old = tmpBaud;
                    Mod1.slData[22].now = tmpBaud;
                    // "I" selects broadcast and shows the stored broadcast address as the
                    // destination; "G" only selects rbSR; "S" selects serial and maps the baud
                    // code "1", "3" or "9" to its radio button. An unknown mode or baud code only
                    // shows a message, and parsing goes on with the next field.
                    if (tmpMode == "I")
                    {
                        MyProject.Forms.frmMain.rbBroadcast.Checked = true;
                        MyProject.Forms.frmMain.ipDestination.Text = tmpIPBr;
                    }
                    else if (tmpMode == "G")
                    {
                        MyProject.Forms.frmMain.rbSR.Checked = true;
                    }
                    else if (tmpMode == "S")
                    {
                        MyProject.Forms.frmMain.rbSerial.Checked = true;
                        if (tmpBaud == "1")
                            MyProject.Forms.frmMain.rb1200.Checked = true;
                        else if (tmpBaud == "3")
                            MyProject.Forms.frmMain.rb38400.Checked = true;
                        else if (tmpBaud == "9")
                            MyProject.Forms.frmMain.rb9600.Checked = true;
                        else
                            Interaction.MsgBox("Error loading baud rate.", MsgBoxStyle.OkOnly, null);
                    }
                    else
                        Interaction.MsgBox("Error loading data format mode.", MsgBoxStyle.OkOnly, null);
                    int callAccIPStart = defaultXML.IndexOf("<callAccIP>") + 11;
                    int callAccIPEnd = defaultXML.IndexOf("</callAccIP>");
                    string tmpCAIP = defaultXML.Substring(callAccIPStart, callAccIPEnd - callAccIPStart);
                    // Slot 14 is filled before the value is tested, so it holds the text as read
                    // even when call accounting ends up turned off.
                    Mod1.slData[14].now = tmpCAIP;
                    Mod1.slData[14].old = tmpCAIP;
                    // Any of the three zero-address spellings, or an empty value, turns call
                    // accounting off: the box is cleared and ipCallAccounting is left as it was.
                    // Any other text, valid or not, checks the box and is shown as is. The single
                    // | evaluates all four comparisons, which has no side effect here.
                    if (tmpCAIP == "0.0.0.0" | tmpCAIP == "00.00.00.00" | tmpCAIP == "000.000.000.000" | tmpCAIP == "")
                        MyProject.Forms.frmMain.ckbCallAccounting.Checked = false;
                    else
                    {
                        MyProject.Forms.frmMain.ckbCallAccounting.Checked = true;
                        MyProject.Forms.frmMain.ipCallAccounting.Text = tmpCAIP;
                    }
                    int limitedFormatStart = defaultXML.IndexOf("<limitedFormat>") + 15;
                    int limitedFormatEnd = defaultXML.IndexOf("</limitedFormat>");
                    string tmpFORM = defaultXML.Substring(limitedFormatStart, limitedFormatEnd - limitedFormatStart);
                    Mod1.slData[17].now = tmpFORM;
                    Mod1.slData[17].old = tmpFORM;
                    // Only exactly "L" checks the limited format box; any other value, including
                    // an empty one, clears it.
                    if (tmpFORM == "L")
                        MyProject.Forms.frmMain.ckbLimitedFormat.Checked = true;
                    else
                    {
                        MyProject.Forms.frmMain.ckbLimitedFormat.Checked = false;
                    }
                    int oputStart = defaultXML.IndexOf("<oput>") + 6;
                    int oputEnd = defaultXML.IndexOf("</oput>");
                    string tmpOUT = defaultXML.Substring(oputStart, oputEnd - oputStart);
                    Mod1.slData[18].old = tmpOUT;
                    Mod1.slData[18].now = tmpOUT;
                    // Codes S, E and B each pick one of three radio buttons. Any other value
                    // leaves the buttons in their current state and shows no message.
                    if (tmpOUT == "S")
                        MyProject.Forms.frmMain.rbDLStart.Checked = true;
                    else if (tmpOUT == "E")
                        MyProject.Forms.frmMain.rbDLEnd.Checked = true;
                    else if (tmpOUT == "B")
                        MyProject.Forms.frmMain.rbDLBoth.Checked = true;
                    int outboundStart = defaultXML.IndexOf("<outbound>") + 10;
                    int outboundEnd = defaultXML.IndexOf("</outbound>");
                    string tmpOP = defaultXML.Substring(outboundStart, outboundEnd - outboundStart);
                    Mod1.slData[20].old = tmpOP;
                    Mod1.slData[20].now = tmpOP;
                    // Outbound, detailed and leading below all follow the same rule: exactly "Y"
                    // checks the box, and anything else clears it.
                    if (tmpOP == "Y")
                        MyProject.Forms.frmMain.ckbOutbound.Checked = true;
                    else
                    {
                        MyProject.Forms.frmMain.ckbOutbound.Checked = false;
                    }
                    int detailedStart = defaultXML.IndexOf("<detailed>") + 10;
                    int detailedEnd = defaultXML.IndexOf("</detailed>");
                    string tmpDET = defaultXML.Substring(detailedStart, detailedEnd - detailedStart);
                    Mod1.slData[21].old = tmpDET;
                    Mod1.slData[21].now = tmpDET;
                    if (tmpDET == "Y")
                        MyProject.Forms.frmMain.ckbDetailed.Checked = true;
                    else
                    {
                        MyProject.Forms.frmMain.ckbDetailed.Checked = false;
                    }
                    int leadingStart = defaultXML.IndexOf("<leading>") + 9;
                    int leadingEnd = defaultXML.IndexOf("</leading>");
                    string tmpLeading = defaultXML.Substring(leadingStart, leadingEnd - leadingStart);
                    Mod1.slData[16].old = tmpLeading;
                    Mod1.slData[16].now = tmpLeading;
                    if (tmpLeading == "Y")
                        MyProject.Forms.frmMain.ckbDollar.Checked = true;
                    else
                    {
                        MyProject.Forms.frmMain.ckbDollar.Checked = false;
                    }
                    // The four blocks from here on are optional. The test is a plain substring
                    // search for the bare word, so it matches that word anywhere in the text.
                    // Positions still come from the opening tag and from the closing tag without
                    // its ">". If the word is present but the tag is not, start becomes -1 plus
                    // the tag length and Substring or int.Parse throws.
                    if (defaultXML.Contains("dups"))
                    {
                        int fileStartPos = defaultXML.IndexOf("<dups>") + 6;
                        int fileEndPos = defaultXML.IndexOf("</dups");
                        int tmpDupsInt = int.Parse(defaultXML.Substring(fileStartPos, fileEndPos - fileStartPos));
                        // A dups value enables the multi-packet control and its set button and
                        // tints the button with RGB 255, 255, 192 before the value is assigned.
                        // NumericUpDown.Value throws if the number lies outside the control's
                        // Minimum and Maximum.
                        MyProject.Forms.frmMain.ndMultiPackets.Enabled = true;
                        MyProject.Forms.frmMain.btnSetDups.Enabled = true;
                        MyProject.Forms.frmMain.btnSetDups.BackColor = Color.FromArgb(byte.MaxValue, byte.MaxValue, 192);
                        MyProject.Forms.frmMain.ndMultiPackets.Value = new Decimal(tmpDupsInt);
                    }
                    if (defaultXML.Contains("leadingDigits"))
                    {
                        int fileStartPos = defaultXML.IndexOf("<leadingDigits>") + 15;
                        int fileEndPos = defaultXML.IndexOf("</leadingDigits");
                        // leadingDigits sets only the control; no slData slot is written for it.
                        int tmpLeadingDigitsInt = int.Parse(defaultXML.Substring(fileStartPos, fileEndPos - fileStartPos));
                        MyProject.Forms.frmMain.ndOmitLeadingDigits.Value = new Decimal(tmpLeadingDigitsInt);
                    }
                    if (defaultXML.Contains("leadingChars"))
                    {
                        int fileStartPos = defaultXML.IndexOf("<leadingChars>") + 14;
                        int fileEndPos = defaultXML.IndexOf("</leadingChars");
                        int tmpLeadingChars = int.Parse(defaultXML.Substring(fileStartPos, fileEndPos - fileStartPos));
                        MyProject.Forms.frmMain.ndOmitLeadingChars.Value = new Decimal(tmpLeadingChars);
                        // Unlike the other slots, old and now differ here: old holds the file
                        // value and now holds one more. A file value of 3 gives old "3" and now
                        // "4". now is set to "0" again at the end of the method.
                        Mod1.slData[34].old = Conversions.ToString(tmpLeadingChars);
                        Mod1.slData[34].now = Conversions.ToString(tmpLeadingChars + 1);
                    }
                    if (defaultXML.Contains("extraSIP"))
                    {
                        int fileStartPos = defaultXML.IndexOf("<extraSIP>") + 10;
                        int fileEndPos = defaultXML.IndexOf("</extraSIP");
                        // Only the file value "1" maps to "Y"; any other value, including "0" or
                        // an empty one, maps to "N".
                        string extraSipOption = "N";
                        string extraSipValue = defaultXML.Substring(fileStartPos, fileEndPos - fileStartPos);
                        if (extraSipValue == "1")
                            extraSipOption = "Y";
                        // This block talks to the device. It saves mySafeMode and then sets it and
                        // the skip flag. It names the setting "SNDD" and records the outgoing
                        // value in slData[30].sent. It clears overallConnected, then connects,
                        // sends "^^VxWSNDD" followed by Y or N, and disconnects before isSaved
                        // runs. The check box follows slData[30].received after that exchange, not
                        // the file value. Both leading-chars flags are then cleared and mySafeMode
                        // is restored.
                        bool tmpSafeMode = Mod1.mySafeMode;
                        Mod1.mySafeMode = true;
                        Mod1.skipSettingLeadingChars = true;
                        Mod1.settingThis = "SNDD";
                        Mod1.slData[30].sent = extraSipOption;
                        Mod1.overallConnected = false;
                        Mod1.udpConnect("", "");
                        Mod1.udpSendMessage("^^VxWSNDD" + extraSipOption);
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
                        Mod1.mySafeMode = tmpSafeMode;
                    }
                    int grEntriesStart = defaultXML.IndexOf("<grEntries>") + 11;
                    int grEntriesEnd = defaultXML.IndexOf("</grEntries>");
                    // grEntries is required and must parse as an integer. It sets both the live
                    // and the old count, even when it is zero or negative, in which case grData is
                    // left alone and only the grid is cleared.
                    int grEntriesInt = int.Parse(defaultXML.Substring(grEntriesStart, grEntriesEnd - grEntriesStart));
                    Mod1.grEntries = grEntriesInt;
                    Mod1.grEntriesOld = Mod1.grEntries;
                    if (grEntriesInt > 0)
                    {
                        int fileStartPos = defaultXML.IndexOf("<s>");
                        // This value is a length, not a position: the slice runs from the first
                        // "<s>" to the second-last character. With 500 characters and "<s>" at
                        // 400, the length is 99, so characters 400 to 498 are kept.
                        int fileEndPos = defaultXML.Length - fileStartPos - 1;
                        string defaultXMLrtString = defaultXML.Substring(fileStartPos, fileEndPos);
                        int lastEntry = grEntriesInt - 1;
                        // Each pass reads one record's s, c, p and i tags from the front of the
                        // remaining text. Records must therefore appear in that tag order, the
                        // file must hold at least grEntries records, and grData and grDataOld must
                        // have that many elements. Both arrays get the same values. With two
                        // records, pass 0 reads the first record and trims past its "</i>", so
                        // pass 1 finds the second record's tags first.
                        for (int index = 0; index <= lastEntry; ++index)
                        {
                            int stationStart = defaultXMLrtString.IndexOf("<s>") + 3;
                            int stationEnd = defaultXMLrtString.IndexOf("</s>");
                            Mod1.grData[index].stationName = defaultXMLrtString.Substring(stationStart, stationEnd - stationStart);
                            Mod1.grDataOld[index].stationName = Mod1.grData[index].stationName;
                            int comIPStart = defaultXMLrtString.IndexOf("<c>") + 3;
                            int comIPEnd = defaultXMLrtString.IndexOf("</c>");
                            Mod1.grData[index].comIP = defaultXMLrtString.Substring(comIPStart, comIPEnd - comIPStart);
                            Mod1.grDataOld[index].comIP = Mod1.grData[index].comIP;
                            int phoneMACStart = defaultXMLrtString.IndexOf("<p>") + 3;
                            int phoneMACEnd = defaultXMLrtString.IndexOf("</p>");
                            Mod1.grData[index].phoneMAC = defaultXMLrtString.Substring(phoneMACStart, phoneMACEnd - phoneMACStart);
                            Mod1.grDataOld[index].phoneMAC = Mod1.grData[index].phoneMAC;
                            int phoneIDStart = defaultXMLrtString.IndexOf("<i>") + 3;
                            int phoneIDEnd = defaultXMLrtString.IndexOf("</i>");
                            Mod1.grData[index].phoneID = defaultXMLrtString.Substring(phoneIDStart, phoneIDEnd - phoneIDStart);
                            Mod1.grDataOld[index].phoneID = Mod1.grData[index].phoneID;
                            // Drops everything through this record's "</i>" (4 characters) so the
                            // next pass finds the following record's tags first. The rest of
                            // the text is kept whole.
                            defaultXMLrtString = defaultXMLrtString.Substring(phoneIDEnd + 4);
                        }
                        // The grid is cleared and rebuilt from grData in order; cells 0 to 3 hold
                        // station name, comIP, phoneMAC and phoneID. Each row is added before its
                        // cells are set, so the loop index matches the new row.
                        MyProject.Forms.frmMain.dgvMainRoutingTable.Rows.Clear();
                        int lastRow = Mod1.grEntries - 1;
                        for (int index = 0; index <= lastRow; ++index)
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
                    // These steps run only after every field has parsed: the location label turns
                    // green, the log window's buttons are disabled, and tMsgBox is called with the
                    // text "Loading Defaults".
                    MyProject.Forms.frmMain.lbLocation.Text = "Location: Defaults";
                    MyProject.Forms.frmMain.lbLocation.ForeColor = Color.Green;
                    MyProject.Forms.LogWindow.disableButtons();
                    Mod1.tMsgBox("Loading Defaults", true, 1000, true, false);
                }
                else
                {
                    // In this path no slData slot and no control other than the location label
                    // changes, because every assignment sits inside the "<config>" branch.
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
            // These last steps run on every path, whether the file loaded, had the wrong format or
            // was missing. sync(true) runs first; then slot 34's now is set to "0", LoadingApp is
            // set, and the NIC check timer starts. An exception thrown while parsing above skips
            // all of them.
            Mod1.sync(true);
            Mod1.slData[34].now = Conversions.ToString(0);
            Mod1.LoadingApp = true;
            MyProject.Forms.frmMain.timerNicCheck.Enabled = true;
        }
    }
}
