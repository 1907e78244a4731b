/*
 * Restores a unit's settings from a saved backup file into the main form and the shared slData
 * table. The file comes from a Backups folder under My Documents and must start with "<config>".
 * Each value is cut out between its opening and closing tag, shown in a frmMain control where one
 * exists, and copied into both old and now of an slData slot. Tags tested with Contains are
 * optional; the others are required. The extra SIP value is passed to udpSendMessage under
 * temporarily changed shared flags, routing entries fill grData or VGgrData, their Old copies and
 * the grid, and sync(true) runs last.
 */
using System;
using System.Drawing;
using System.Text.RegularExpressions;
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;
using System.Runtime.CompilerServices;
using global::System.IO;
using global::DraviVia.My;

namespace DraviVia
{
    [StandardModule]
    internal sealed partial class Mod1
    {
        /// <summary>
        /// Loads myFilename from the backup folder and applies it field by field. Tag extraction
        /// runs outside the try/catch. A required tag that is missing makes IndexOf return -1,
        /// which gives Substring a negative length and throws out of this method before sync(true)
        /// is reached. For example, with no "&lt;serial&gt;", tagStart is -1 + 8 = 7 and tagEnd is
        /// -1, so the length is -8.
        /// </summary>
        public static void configSettingsLoadLastKnown(string myFilename)
        {
            // Starts empty so that a failed read leaves a zero-length string, which the length
            // check below routes to the incorrect-format branch.
            string data = "";
            // The trailing backslash lets the folder be joined to myFilename by plain
            // concatenation.
            string backupFolder = MyProject.Computer.FileSystem.SpecialDirectories.MyDocuments + "\\CalleRio.com\\VCT\\MyFiles\\Backups\\";
            bool folderMissing = !Directory.Exists(backupFolder);
            // The folder is created on first use, so the existence check below only has to handle
            // a missing file, not a missing folder.
            if (folderMissing)
            {
                Directory.CreateDirectory(backupFolder);
            }
            // This changes the process-wide current directory as a side effect. The reads below
            // use full paths, so they do not depend on it.
            Directory.SetCurrentDirectory(backupFolder);
            // File.Exists also returns false for an invalid path or one the process cannot access,
            // and those cases get the same "File not found." message.
            bool fileExists = File.Exists(backupFolder + myFilename);
            if (fileExists)
            {
                try
                {
                    // The reader is disposed in the finally block whether or not ReadToEnd throws,
                    // which has the same effect as a using block.
                    StreamReader streamReader = new StreamReader(backupFolder + myFilename);
                    try
                    {
                        data = streamReader.ReadToEnd();
                    }
                    finally
                    {
                        if (streamReader != null)
                        {
                            ((IDisposable)streamReader).Dispose();
                        }
                    }
                }
                catch (Exception ex)
                {
                    // A read failure is reported with ex.ToString(), which includes the exception
                    // type and stack trace. Execution then continues with data still empty, so the
                    // user also sees the incorrect-format message.
                    ProjectData.SetProjectError(ex);
                    Exception loadError = ex;
                    Interaction.MsgBox("The file could not be loaded:" + loadError.ToString(), MsgBoxStyle.OkOnly, null);
                    ProjectData.ClearProjectError();
                }
                // Both the length test and the prefix test must pass. Substring(0, 8) would throw
                // on a shorter string, and the comparison is binary, so "<CONFIG>" is rejected.
                if (data.Length >= 8 && Operators.CompareString(data.Substring(0, 8), "<config>", false) == 0)
                {
                    int tagStart = 0;
                    int tagEnd = 0;
                    // The added constant is the length of the opening tag, so tagStart lands on
                    // the first character of the value. For "<config><serial>AB12</serial>",
                    // IndexOf gives 8, tagStart becomes 16 and tagEnd 20, so Substring(16, 4)
                    // yields "AB12". checked makes any arithmetic overflow throw instead of
                    // wrapping.
                    tagStart = checked(data.IndexOf("<serial>") + 8);
                    tagEnd = data.IndexOf("</serial>");
                    // Only the first occurrence of each tag is used, because IndexOf searches from
                    // the start of the whole file every time.
                    MyProject.Forms.frmMain.lbSerialNumber.Text = data.Substring(tagStart, checked(tagEnd - tagStart));
                    tagStart = checked(data.IndexOf("<fVersion>") + 10);
                    tagEnd = data.IndexOf("</fVersion>");
                    MyProject.Forms.frmMain.lbFirmwareVersion.Text = data.Substring(tagStart, checked(tagEnd - tagStart));
                    tagStart = checked(data.IndexOf("<voiceChannels>") + 15);
                    tagEnd = data.IndexOf("</voiceChannels>");
                    MyProject.Forms.frmMain.lbVoiceChannels.Text = data.Substring(tagStart, checked(tagEnd - tagStart));
                    tagStart = checked(data.IndexOf("<unitNumber>") + 12);
                    tagEnd = data.IndexOf("</unitNumber>");
                    string unitNumber = data.Substring(tagStart, checked(tagEnd - tagStart));
                    MyProject.Forms.frmMain.tbUnitNumber.Text = unitNumber;
                    // Each loaded value goes into both old and now of its slot, so right after
                    // loading the two fields of that slot hold the same string.
                    slData[2].old = unitNumber;
                    slData[2].now = unitNumber;
                    tagStart = checked(data.IndexOf("<dhcpTrue>") + 10);
                    tagEnd = data.IndexOf("</dhcpTrue>");
                    // The raw DHCP text is stored before it is validated, so slData[9] keeps even
                    // an unrecognised value.
                    string dhcp = data.Substring(tagStart, checked(tagEnd - tagStart));
                    slData[9].old = dhcp;
                    slData[9].now = dhcp;
                    // The comparison is case-sensitive, and "True" and "Y" are both accepted. The
                    // non-short-circuit | evaluates both comparisons, which has no effect beyond
                    // cost here.
                    bool isDhcp = Operators.CompareString(dhcp, "True", false) == 0 | Operators.CompareString(dhcp, "Y", false) == 0;
                    if (isDhcp)
                    {
                        MyProject.Forms.frmMain.rbDHCP.Checked = true;
                    }
                    else
                    {
                        // "False" or "N" selects static addressing. Any other text leaves both
                        // radio buttons as they were and shows a message.
                        bool isStatic = Operators.CompareString(dhcp, "False", false) == 0 | Operators.CompareString(dhcp, "N", false) == 0;
                        if (isStatic)
                        {
                            MyProject.Forms.frmMain.rbStatic.Checked = true;
                        }
                        else
                        {
                            Interaction.MsgBox("Error loading DHCP settings.", MsgBoxStyle.OkOnly, null);
                        }
                    }
                    // The SIP host MAC is read here and again after the static-address block, and
                    // both reads take the same first occurrence of the tag.
                    tagStart = checked(data.IndexOf("<sipHost>") + 9);
                    tagEnd = data.IndexOf("</sipHost>");
                    string sipHost = data.Substring(tagStart, checked(tagEnd - tagStart));
                    MyProject.Forms.frmMain.miSIPHostMAC.Text = sipHost;
                    slData[31].old = sipHost;
                    slData[31].now = sipHost;
                    tagStart = checked(data.IndexOf("<unitMAC>") + 9);
                    tagEnd = data.IndexOf("</unitMAC>");
                    string unitMac = data.Substring(tagStart, checked(tagEnd - tagStart));
                    MyProject.Forms.frmMain.lbUnitMAC.Text = unitMac;
                    slData[5].old = unitMac;
                    slData[5].now = unitMac;
                    // Static addressing is tested with the same strings as above. When the DHCP
                    // text is unrecognised, the IP, gateway and gateway MAC fields are not loaded,
                    // and their tags are then not required.
                    bool staticAddressing = Operators.CompareString(dhcp, "N", false) == 0 | Operators.CompareString(dhcp, "False", false) == 0;
                    if (staticAddressing)
                    {
                        // These three tags only need to exist in the file when addressing is
                        // static.
                        tagStart = checked(data.IndexOf("<unitIP>") + 8);
                        tagEnd = data.IndexOf("</unitIP>");
                        string unitIP = data.Substring(tagStart, checked(tagEnd - tagStart));
                        MyProject.Forms.frmMain.ipUnitIPAddress.Text = unitIP;
                        slData[6].old = unitIP;
                        slData[6].now = unitIP;
                        tagStart = checked(data.IndexOf("<gatewayIP>") + 11);
                        tagEnd = data.IndexOf("</gatewayIP>");
                        string gatewayIP = data.Substring(tagStart, checked(tagEnd - tagStart));
                        MyProject.Forms.frmMain.ipGatewayAddress.Text = gatewayIP;
                        slData[11].old = gatewayIP;
                        slData[11].now = gatewayIP;
                        tagStart = checked(data.IndexOf("<gatewayMAC>") + 12);
                        tagEnd = data.IndexOf("</gatewayMAC>");
                        string gatewayMac = data.Substring(tagStart, checked(tagEnd - tagStart));
                        MyProject.Forms.frmMain.miGatewayMACAddress.Text = gatewayMac;
                        slData[10].old = gatewayMac;
                        slData[10].now = gatewayMac;
                    }
                    tagStart = checked(data.IndexOf("<sipHost>") + 9);
                    tagEnd = data.IndexOf("</sipHost>");
                    string sipHostMac = data.Substring(tagStart, checked(tagEnd - tagStart));
                    MyProject.Forms.frmMain.miSIPHostMAC.Text = sipHostMac;
                    slData[31].old = sipHostMac;
                    slData[31].now = sipHostMac;
                    // The destination port goes to the combo box's Text, so a value not in its
                    // item list is still shown.
                    tagStart = checked(data.IndexOf("<destPort>") + 10);
                    tagEnd = data.IndexOf("</destPort>");
                    string destPort = data.Substring(tagStart, checked(tagEnd - tagStart));
                    MyProject.Forms.frmMain.cbDestPort.Text = destPort;
                    slData[7].old = destPort;
                    slData[7].now = destPort;
                    // The listen port and, below, the time offset and the daylight-saving hex
                    // value have no control here and are kept only in slData.
                    tagStart = checked(data.IndexOf("<listPort>") + 10);
                    tagEnd = data.IndexOf("</listPort>");
                    string listenPort = data.Substring(tagStart, checked(tagEnd - tagStart));
                    slData[8].old = listenPort;
                    slData[8].now = listenPort;
                    tagStart = checked(data.IndexOf("<dns>") + 5);
                    tagEnd = data.IndexOf("</dns>");
                    string dns = data.Substring(tagStart, checked(tagEnd - tagStart));
                    MyProject.Forms.frmMain.ipDNSAddress.Text = dns;
                    slData[12].old = dns;
                    slData[12].now = dns;
                    tagStart = checked(data.IndexOf("<timeOffset>") + 12);
                    tagEnd = data.IndexOf("</timeOffset>");
                    string timeOffset = data.Substring(tagStart, checked(tagEnd - tagStart));
                    slData[23].old = timeOffset;
                    slData[23].now = timeOffset;
                    // tagStart and tagEnd for rbTOListTrue are kept unchanged until the else
                    // branch re-reads the same substring to test for "False".
                    tagStart = checked(data.IndexOf("<rbTOListTrue>") + 14);
                    tagEnd = data.IndexOf("</rbTOListTrue>");
                    bool listSelected = Operators.CompareString(data.Substring(tagStart, checked(tagEnd - tagStart)), "True", false) == 0;
                    if (listSelected)
                    {
                        MyProject.Forms.frmMain.rbTOList.Checked = true;
                        tagStart = checked(data.IndexOf("<timeOffsetHours>") + 17);
                        tagEnd = data.IndexOf("</timeOffsetHours>");
                        // int.Parse throws on non-numeric text. An index outside the combo box's
                        // item range makes the SelectedIndex setter throw.
                        int offsetIndex = int.Parse(data.Substring(tagStart, checked(tagEnd - tagStart)));
                        MyProject.Forms.frmMain.cbTimeOffset.SelectedIndex = offsetIndex;
                    }
                    else
                    {
                        // This depends on the previous tag positions still being current, because
                        // nothing between the first test and this one reassigns them.
                        bool enterSelected = Operators.CompareString(data.Substring(tagStart, checked(tagEnd - tagStart)), "False", false) == 0;
                        if (enterSelected)
                        {
                            MyProject.Forms.frmMain.rbTOEnter.Checked = true;
                            tagStart = checked(data.IndexOf("<timeOffsetHours>") + 17);
                            tagEnd = data.IndexOf("</timeOffsetHours>");
                            // Hours and minutes are both parsed before either combo box is
                            // changed, so a parse failure on the minutes leaves the hours box
                            // untouched too.
                            int offsetHours = int.Parse(data.Substring(tagStart, checked(tagEnd - tagStart)));
                            tagStart = checked(data.IndexOf("<timeOffsetMins>") + 16);
                            tagEnd = data.IndexOf("</timeOffsetMins>");
                            int offsetMins = int.Parse(data.Substring(tagStart, checked(tagEnd - tagStart)));
                            MyProject.Forms.frmMain.cbTOHours.SelectedIndex = offsetHours;
                            MyProject.Forms.frmMain.cbTOMins.SelectedIndex = offsetMins;
                        }
                        else
                        {
                            // An unrecognised value leaves both radio buttons and the offset combo
                            // boxes as they were.
                            Interaction.MsgBox("Error loading radio buttons for time offset.", MsgBoxStyle.OkOnly, null);
                        }
                    }
                    tagStart = checked(data.IndexOf("<hexDLST>") + 9);
                    tagEnd = data.IndexOf("</hexDLST>");
                    string hexDlst = data.Substring(tagStart, checked(tagEnd - tagStart));
                    slData[28].old = hexDlst;
                    slData[28].now = hexDlst;
                    tagStart = checked(data.IndexOf("<dlst>") + 6);
                    tagEnd = data.IndexOf("</dlst>");
                    string dlst = data.Substring(tagStart, checked(tagEnd - tagStart));
                    // Only "Y" turns daylight-saving on and loads its six fields. "N" clears the
                    // checkbox without reading those tags, so they are optional in that case.
                    bool dlstOn = Operators.CompareString(dlst, "Y", false) == 0;
                    if (dlstOn)
                    {
                        tagStart = checked(data.IndexOf("<dlstStartPos>") + 14);
                        tagEnd = data.IndexOf("</dlstStartPos>");
                        // All six values are parsed before any combo box is assigned, so a bad
                        // value in any tag throws before the form is partly updated.
                        int dstStartPos = int.Parse(data.Substring(tagStart, checked(tagEnd - tagStart)));
                        tagStart = checked(data.IndexOf("<dlstStartDay>") + 14);
                        tagEnd = data.IndexOf("</dlstStartDay>");
                        int dstStartDay = int.Parse(data.Substring(tagStart, checked(tagEnd - tagStart)));
                        tagStart = checked(data.IndexOf("<dlstStartMonth>") + 16);
                        tagEnd = data.IndexOf("</dlstStartMonth>");
                        int dstStartMonth = int.Parse(data.Substring(tagStart, checked(tagEnd - tagStart)));
                        tagStart = checked(data.IndexOf("<dlstEndPos>") + 12);
                        tagEnd = data.IndexOf("</dlstEndPos>");
                        int dstEndPos = int.Parse(data.Substring(tagStart, checked(tagEnd - tagStart)));
                        tagStart = checked(data.IndexOf("<dlstEndDay>") + 12);
                        tagEnd = data.IndexOf("</dlstEndDay>");
                        int dstEndDay = int.Parse(data.Substring(tagStart, checked(tagEnd - tagStart)));
                        tagStart = checked(data.IndexOf("<dlstEndMonth>") + 14);
                        tagEnd = data.IndexOf("</dlstEndMonth>");
                        int dstEndMonth = int.Parse(data.Substring(tagStart, checked(tagEnd - tagStart)));
                        MyProject.Forms.frmMain.cbDSTS1.SelectedIndex = dstStartPos;
                        MyProject.Forms.frmMain.cbDSTS2.SelectedIndex = dstStartDay;
                        MyProject.Forms.frmMain.cbDSTS3.SelectedIndex = dstStartMonth;
                        MyProject.Forms.frmMain.cbDSTE1.SelectedIndex = dstEndPos;
                        MyProject.Forms.frmMain.cbDSTE2.SelectedIndex = dstEndDay;
                        MyProject.Forms.frmMain.cbDSTE3.SelectedIndex = dstEndMonth;
                        // The checkbox is set after the six combo boxes, so its state changes only
                        // once the start and end selections are in place.
                        MyProject.Forms.frmMain.ckbDLST.Checked = true;
                    }
                    else
                    {
                        bool dlstOff = Operators.CompareString(dlst, "N", false) == 0;
                        if (dlstOff)
                        {
                            MyProject.Forms.frmMain.ckbDLST.Checked = false;
                        }
                        else
                        {
                            Interaction.MsgBox("Error loading daylight savings time settings.", MsgBoxStyle.OkOnly, null);
                        }
                    }
                    tagStart = checked(data.IndexOf("<tServer1>") + 10);
                    tagEnd = data.IndexOf("</tServer1>");
                    string timeServer1 = data.Substring(tagStart, checked(tagEnd - tagStart));
                    // Spaces are stripped only from the text box value. slData keeps the raw text,
                    // so for "a b" the box shows "ab" while old and now hold "a b".
                    MyProject.Forms.frmMain.tbTimeServer1.Text = timeServer1.Replace(" ", "");
                    slData[24].old = timeServer1;
                    slData[24].now = timeServer1;
                    tagStart = checked(data.IndexOf("<tServer2>") + 10);
                    tagEnd = data.IndexOf("</tServer2>");
                    string timeServer2 = data.Substring(tagStart, checked(tagEnd - tagStart));
                    MyProject.Forms.frmMain.tbTimeServer2.Text = timeServer2.Replace(" ", "");
                    slData[25].old = timeServer2;
                    slData[25].now = timeServer2;
                    tagStart = checked(data.IndexOf("<tServer3>") + 10);
                    tagEnd = data.IndexOf("</tServer3>");
                    string timeServer3 = data.Substring(tagStart, checked(tagEnd - tagStart));
                    MyProject.Forms.frmMain.tbTimeServer3.Text = timeServer3.Replace(" ", "");
                    slData[26].old = timeServer3;
                    slData[26].now = timeServer3;
                    tagStart = checked(data.IndexOf("<tServer4>") + 10);
                    tagEnd = data.IndexOf("</tServer4>");
                    string timeServer4 = data.Substring(tagStart, checked(tagEnd - tagStart));
                    MyProject.Forms.frmMain.tbTimeServer4.Text = timeServer4.Replace(" ", "");
                    slData[27].old = timeServer4;
                    slData[27].now = timeServer4;
                    // Mode, broadcast address and baud are all stored in slData before the mode is
                    // examined, so those three tags are required even when the mode does not use
                    // them.
                    tagStart = checked(data.IndexOf("<mode>") + 6);
                    tagEnd = data.IndexOf("</mode>");
                    string mode = data.Substring(tagStart, checked(tagEnd - tagStart));
                    slData[15].old = mode;
                    slData[15].now = mode;
                    tagStart = checked(data.IndexOf("<ipBroadcast>") + 13);
                    tagEnd = data.IndexOf("</ipBroadcast>");
                    string ipBroadcast = data.Substring(tagStart, checked(tagEnd - tagStart));
                    slData[13].old = ipBroadcast;
                    slData[13].now = ipBroadcast;
                    tagStart = checked(data.IndexOf("<baud>") + 6);
                    tagEnd = data.IndexOf("</baud>");
                    string baud = data.Substring(tagStart, checked(tagEnd - tagStart));
                    slData[22].old = baud;
                    slData[22].now = baud;
                    // "I" selects broadcast and copies the broadcast address into ipDestination,
                    // "G" selects rbSR, and "S" selects serial and then examines baud. Any other
                    // letter shows a message.
                    bool broadcastMode = Operators.CompareString(mode, "I", false) == 0;
                    if (broadcastMode)
                    {
                        MyProject.Forms.frmMain.rbBroadcast.Checked = true;
                        MyProject.Forms.frmMain.ipDestination.Text = ipBroadcast;
                    }
                    else
                    {
                        bool srMode = Operators.CompareString(mode, "G", false) == 0;
                        if (srMode)
                        {
                            MyProject.Forms.frmMain.rbSR.Checked = true;
                        }
                        else
                        {
                            bool serialMode = Operators.CompareString(mode, "S", false) == 0;
                            if (serialMode)
                            {
                                MyProject.Forms.frmMain.rbSerial.Checked = true;
                                // Baud is a single letter code: "1" maps to rb1200, "3" to rb38400
                                // and "9" to rb9600, and anything else shows a message.
                                bool baud1200 = Operators.CompareString(baud, "1", false) == 0;
                                if (baud1200)
                                {
                                    MyProject.Forms.frmMain.rb1200.Checked = true;
                                }
                                else
                                {
                                    bool baud38400 = Operators.CompareString(baud, "3", false) == 0;
                                    if (baud38400)
                                    {
                                        MyProject.Forms.frmMain.rb38400.Checked = true;
                                    }
                                    else
                                    {
                                        bool baud9600 = Operators.CompareString(baud, "9", false) == 0;
                                        if (baud9600)
                                        {
                                            MyProject.Forms.frmMain.rb9600.Checked = true;
                                        }
                                        else
                                        {
                                            Interaction.MsgBox("Error loading baud rate.", MsgBoxStyle.OkOnly, null);
                                        }
                                    }
                                }
                            }
                            else
                            {
                                Interaction.MsgBox("Error loading data format mode.", MsgBoxStyle.OkOnly, null);
                            }
                        }
                    }
                    tagStart = checked(data.IndexOf("<callAccIP>") + 11);
                    tagEnd = data.IndexOf("</callAccIP>");
                    // This tag is always read, and an empty value between the tags counts as no
                    // call accounting.
                    string callAccountingIP = data.Substring(tagStart, checked(tagEnd - tagStart));
                    slData[14].now = callAccountingIP;
                    slData[14].old = callAccountingIP;
                    bool noCallAccounting = Operators.CompareString(callAccountingIP, "0.0.0.0", false) == 0 | Operators.CompareString(callAccountingIP, "00.00.00.00", false) == 0 | Operators.CompareString(callAccountingIP, "000.000.000.000", false) == 0 | Operators.CompareString(callAccountingIP, "", false) == 0;
                    if (noCallAccounting)
                    {
                        // When call accounting is off, ipCallAccounting is left with whatever text
                        // it already held.
                        MyProject.Forms.frmMain.ckbCallAccounting.Checked = false;
                    }
                    else
                    {
                        MyProject.Forms.frmMain.ckbCallAccounting.Checked = true;
                        MyProject.Forms.frmMain.ipCallAccounting.Text = callAccountingIP;
                    }
                    tagStart = checked(data.IndexOf("<limitedFormat>") + 15);
                    tagEnd = data.IndexOf("</limitedFormat>");
                    string limitedFormat = data.Substring(tagStart, checked(tagEnd - tagStart));
                    slData[17].now = limitedFormat;
                    slData[17].old = limitedFormat;
                    // "L" checks the limited-format box and "C" clears it. Any other value leaves
                    // the box unchanged and shows a message.
                    bool limitedOn = Operators.CompareString(limitedFormat, "L", false) == 0;
                    if (limitedOn)
                    {
                        MyProject.Forms.frmMain.ckbLimitedFormat.Checked = true;
                    }
                    else
                    {
                        bool limitedOff = Operators.CompareString(limitedFormat, "C", false) == 0;
                        if (limitedOff)
                        {
                            MyProject.Forms.frmMain.ckbLimitedFormat.Checked = false;
                        }
                        else
                        {
                            Interaction.MsgBox("Error loading limited format settings.", MsgBoxStyle.OkOnly, null);
                        }
                    }
                    tagStart = checked(data.IndexOf("<oput>") + 6);
                    tagEnd = data.IndexOf("</oput>");
                    string output = data.Substring(tagStart, checked(tagEnd - tagStart));
                    slData[18].old = output;
                    slData[18].now = output;
                    // Each of "S", "E" and "B" selects one radio button, and an unrecognised
                    // letter leaves the current selection in place.
                    bool outputStart = Operators.CompareString(output, "S", false) == 0;
                    if (outputStart)
                    {
                        MyProject.Forms.frmMain.rbDLStart.Checked = true;
                    }
                    else
                    {
                        bool outputEnd = Operators.CompareString(output, "E", false) == 0;
                        if (outputEnd)
                        {
                            MyProject.Forms.frmMain.rbDLEnd.Checked = true;
                        }
                        else
                        {
                            bool outputBoth = Operators.CompareString(output, "B", false) == 0;
                            if (outputBoth)
                            {
                                MyProject.Forms.frmMain.rbDLBoth.Checked = true;
                            }
                            else
                            {
                                Interaction.MsgBox("Error loading start/end/both settings.", MsgBoxStyle.OkOnly, null);
                            }
                        }
                    }
                    tagStart = checked(data.IndexOf("<outbound>") + 10);
                    tagEnd = data.IndexOf("</outbound>");
                    string outbound = data.Substring(tagStart, checked(tagEnd - tagStart));
                    slData[20].old = outbound;
                    slData[20].now = outbound;
                    // The outbound, detailed and leading flags below follow the same rule: "Y"
                    // checks the box, "N" clears it, and anything else leaves it and reports an
                    // error.
                    bool outboundOn = Operators.CompareString(outbound, "Y", false) == 0;
                    if (outboundOn)
                    {
                        MyProject.Forms.frmMain.ckbOutbound.Checked = true;
                    }
                    else
                    {
                        bool outboundOff = Operators.CompareString(outbound, "N", false) == 0;
                        if (outboundOff)
                        {
                            MyProject.Forms.frmMain.ckbOutbound.Checked = false;
                        }
                        else
                        {
                            Interaction.MsgBox("Error loading outgoing settings.", MsgBoxStyle.OkOnly, null);
                        }
                    }
                    tagStart = checked(data.IndexOf("<detailed>") + 10);
                    tagEnd = data.IndexOf("</detailed>");
                    string detailed = data.Substring(tagStart, checked(tagEnd - tagStart));
                    slData[21].old = detailed;
                    slData[21].now = detailed;
                    bool detailedOn = Operators.CompareString(detailed, "Y", false) == 0;
                    if (detailedOn)
                    {
                        MyProject.Forms.frmMain.ckbDetailed.Checked = true;
                    }
                    else
                    {
                        bool detailedOff = Operators.CompareString(detailed, "N", false) == 0;
                        if (detailedOff)
                        {
                            MyProject.Forms.frmMain.ckbDetailed.Checked = false;
                        }
                        else
                        {
                            Interaction.MsgBox("Error loading detailed settings.", MsgBoxStyle.OkOnly, null);
                        }
                    }
                    tagStart = checked(data.IndexOf("<leading>") + 9);
                    tagEnd = data.IndexOf("</leading>");
                    string leading = data.Substring(tagStart, checked(tagEnd - tagStart));
                    slData[16].old = leading;
                    slData[16].now = leading;
                    bool dollarOn = Operators.CompareString(leading, "Y", false) == 0;
                    if (dollarOn)
                    {
                        MyProject.Forms.frmMain.ckbDollar.Checked = true;
                    }
                    else
                    {
                        bool dollarOff = Operators.CompareString(leading, "N", false) == 0;
                        if (dollarOff)
                        {
                            MyProject.Forms.frmMain.ckbDollar.Checked = false;
                        }
                        else
                        {
                            Interaction.MsgBox("Error loading dollar sign settings.", MsgBoxStyle.OkOnly, null);
                        }
                    }
                    // Contains matches the bare name, so finding either "<extDigits>" or
                    // "<extDigitsNum>" enters this block, and both tags must then exist. The
                    // checkbox is enabled even when the flag is false.
                    bool hasExtDigits = data.Contains("extDigits");
                    if (hasExtDigits)
                    {
                        MyProject.Forms.frmMain.ckbExtDigits.Enabled = true;
                        tagStart = checked(data.IndexOf("<extDigitsNum>") + 14);
                        tagEnd = data.IndexOf("</extDigitsNum>");
                        int extDigitsNum = int.Parse(data.Substring(tagStart, checked(tagEnd - tagStart)));
                        tagStart = checked(data.IndexOf("<extDigits>") + 11);
                        tagEnd = data.IndexOf("</extDigits>");
                        // bool.Parse accepts "True" or "False" in any letter case and throws on
                        // anything else, such as "Y".
                        bool extDigitsOn = bool.Parse(data.Substring(tagStart, checked(tagEnd - tagStart)));
                        if (extDigitsOn)
                        {
                            MyProject.Forms.frmMain.ckbExtDigits.Checked = true;
                            // The digit count is applied only when the flag is true, and an
                            // out-of-range value makes the NumericUpDown setter throw.
                            MyProject.Forms.frmMain.ndExtDigits.Value = extDigitsNum;
                        }
                        else
                        {
                            MyProject.Forms.frmMain.ckbExtDigits.Checked = false;
                        }
                    }
                    // The test is a plain substring match on "dups" anywhere in the file. The
                    // closing search omits ">", which still finds the start of "</dups>".
                    bool hasDups = data.Contains("dups");
                    if (hasDups)
                    {
                        tagStart = checked(data.IndexOf("<dups>") + 6);
                        tagEnd = data.IndexOf("</dups");
                        int dups = int.Parse(data.Substring(tagStart, checked(tagEnd - tagStart)));
                        // The button colour set on the next line is a light yellow.
                        MyProject.Forms.frmMain.ndMultiPackets.Enabled = true;
                        MyProject.Forms.frmMain.btnSetDups.Enabled = true;
                        MyProject.Forms.frmMain.btnSetDups.BackColor = Color.FromArgb(255, 255, 192);
                        MyProject.Forms.frmMain.ndMultiPackets.Value = dups;
                    }
                    // The omit-leading-digits value has no slData slot here and goes only to the
                    // control.
                    bool hasLeadingDigits = data.Contains("leadingDigits");
                    if (hasLeadingDigits)
                    {
                        tagStart = checked(data.IndexOf("<leadingDigits>") + 15);
                        tagEnd = data.IndexOf("</leadingDigits");
                        int leadingDigits = int.Parse(data.Substring(tagStart, checked(tagEnd - tagStart)));
                        MyProject.Forms.frmMain.ndOmitLeadingDigits.Value = leadingDigits;
                    }
                    // The closing search below omits ">", as with the dups and leadingDigits tags.
                    bool hasExtraSip = data.Contains("extraSIP");
                    if (hasExtraSip)
                    {
                        tagStart = checked(data.IndexOf("<extraSIP>") + 10);
                        tagEnd = data.IndexOf("</extraSIP");
                        // The file stores "1" for on. Any other value, including "Y", becomes "N"
                        // before it is sent.
                        string sent = "N";
                        string extraSip = data.Substring(tagStart, checked(tagEnd - tagStart));
                        bool extraSipOn = Operators.CompareString(extraSip, "1", false) == 0;
                        if (extraSipOn)
                        {
                            sent = "Y";
                        }
                        // mySafeMode is saved here and restored after the exchange, while
                        // skipSettingLeadingChars and settingLeadingChars are both set to false
                        // afterwards rather than restored.
                        bool savedSafeMode = mySafeMode;
                        mySafeMode = true;
                        skipSettingLeadingChars = true;
                        settingThis = "SNDD";
                        slData[30].sent = sent;
                        // overallConnected is cleared before udpConnect, and the message is the
                        // fixed prefix followed by the single "Y" or "N" from above.
                        overallConnected = false;
                        udpConnect("", "");
                        udpSendMessage("^^VxWSNDD" + sent);
                        udpDisconnect();
                        isSaved();
                        // The checkbox follows whatever slData[30].received holds after
                        // udpConnect, udpSendMessage, udpDisconnect and isSaved have run, not the
                        // file value directly. Anything other than "Y" clears it.
                        bool extraSipReceived = Operators.CompareString(slData[30].received, "Y", false) == 0;
                        if (extraSipReceived)
                        {
                            MyProject.Forms.frmMain.ckbExtraSipFields.Checked = true;
                        }
                        else
                        {
                            MyProject.Forms.frmMain.ckbExtraSipFields.Checked = false;
                        }
                        skipSettingLeadingChars = false;
                        settingLeadingChars = false;
                        mySafeMode = savedSafeMode;
                    }
                    // Unlike the other optional tags, this test includes the angle brackets.
                    bool hasFormatting = data.Contains("<formatting>");
                    if (hasFormatting)
                    {
                        tagStart = checked(data.IndexOf("<formatting>") + 12);
                        tagEnd = data.IndexOf("</formatting>");
                        int formatIndex = int.Parse(data.Substring(tagStart, checked(tagEnd - tagStart)));
                        MyProject.Forms.frmMain.cbSigFormat.SelectedIndex = formatIndex;
                    }
                    bool hasCallParking = data.Contains("callParking");
                    if (hasCallParking)
                    {
                        // The firmware version is compared late-bound against 106. Parking is
                        // loaded only when the version is not below that, and otherwise the
                        // checkbox is disabled and cleared.
                        bool supportsCallParking = Conversions.ToBoolean(Operators.NotObject(Operators.CompareObjectLess(ThisUnitsFirmwareVersion, 106, false)));
                        if (supportsCallParking)
                        {
                            tagStart = checked(data.IndexOf("<callParking>") + 13);
                            tagEnd = data.IndexOf("</callParking>");
                            MyProject.Forms.frmMain.ckbCallParking.Checked = bool.Parse(data.Substring(tagStart, checked(tagEnd - tagStart)));
                            // The handler is called directly with a placeholder sender because
                            // setting Checked to the value it already has does not raise
                            // CheckedChanged.
                            MyProject.Forms.frmMain.ckbCallParking_CheckedChanged(RuntimeHelpers.GetObjectValue(new object()), new EventArgs());
                        }
                        else
                        {
                            MyProject.Forms.frmMain.ckbCallParking.Enabled = false;
                            MyProject.Forms.frmMain.ckbCallParking.Checked = false;
                        }
                    }
                    bool hasLeadingChars = data.Contains("leadingChars");
                    if (hasLeadingChars)
                    {
                        tagStart = checked(data.IndexOf("<leadingChars>") + 14);
                        tagEnd = data.IndexOf("</leadingChars");
                        int leadingChars = int.Parse(data.Substring(tagStart, checked(tagEnd - tagStart)));
                        // The flag is set before the control's value changes and stays true until
                        // the final line of the method resets it.
                        settingLeadingChars = true;
                        MyProject.Forms.frmMain.ndOmitLeadingChars.Value = leadingChars;
                        // Only now is written for slot 34, so its old field keeps whatever it held
                        // before the load.
                        slData[34].now = leadingChars.ToString();
                    }
                    // Both branches read the same entry format. IsVertexG only chooses whether
                    // VGgrData and VGgrEntries or grData and grEntries receive it.
                    bool isVertexG = IsVertexG;
                    if (isVertexG)
                    {
                        tagStart = checked(data.IndexOf("<grEntries>") + 11);
                        tagEnd = data.IndexOf("</grEntries>");
                        // The count comes from the file, not from the number of entries present.
                        // Fewer entries than the count make a tag search fail, and a count above
                        // the arrays' length makes the indexing throw.
                        int entryCount = int.Parse(data.Substring(tagStart, checked(tagEnd - tagStart)));
                        VGgrEntries = entryCount;
                        VGgrEntriesOld = VGgrEntries;
                        // With a count of 0 neither the arrays nor the grid are touched, so rows
                        // from an earlier load stay on screen.
                        bool hasEntries = entryCount > 0;
                        if (hasEntries)
                        {
                            // This finds the first "<s>" anywhere in the file. "<serial>" does not
                            // match because its third character differs.
                            tagStart = data.IndexOf("<s>");
                            // The length drops the file's final character. For a 500-character
                            // file with "<s>" at 300, Substring(300, 199) keeps indices 300
                            // through 498.
                            tagEnd = checked(data.Length - tagStart - 1);
                            string remaining = data.Substring(tagStart, tagEnd);
                            int lastEntry = checked(entryCount - 1);
                            int i = 0;
                            while (i <= lastEntry)
                            {
                                // Each pass takes the first s, c, p and i values left in
                                // remaining. Every entry must end with its "</i>", because the cut
                                // below starts after it.
                                tagStart = checked(remaining.IndexOf("<s>") + 3);
                                tagEnd = remaining.IndexOf("</s>");
                                VGgrData[i].stationName = remaining.Substring(tagStart, checked(tagEnd - tagStart));
                                // The Old array gets the same strings, so the entries' current and
                                // old copies match after the load.
                                VGgrDataOld[i].stationName = VGgrData[i].stationName;
                                tagStart = checked(remaining.IndexOf("<c>") + 3);
                                tagEnd = remaining.IndexOf("</c>");
                                VGgrData[i].comIP = remaining.Substring(tagStart, checked(tagEnd - tagStart));
                                VGgrDataOld[i].comIP = VGgrData[i].comIP;
                                tagStart = checked(remaining.IndexOf("<p>") + 3);
                                tagEnd = remaining.IndexOf("</p>");
                                VGgrData[i].phoneMAC = remaining.Substring(tagStart, checked(tagEnd - tagStart));
                                VGgrDataOld[i].phoneMAC = VGgrData[i].phoneMAC;
                                tagStart = checked(remaining.IndexOf("<i>") + 3);
                                tagEnd = remaining.IndexOf("</i>");
                                VGgrData[i].phoneID = remaining.Substring(tagStart, checked(tagEnd - tagStart));
                                VGgrDataOld[i].phoneID = VGgrData[i].phoneID;
                                // This skips past "</i>" (4 characters) so the next pass finds the
                                // following entry. With tagEnd 40 and length 200, the new string
                                // starts at 44 and is 156 long.
                                remaining = remaining.Substring(checked(tagEnd + 4));
                                // The counter is incremented explicitly because this is a while
                                // loop. The grData branch below does the same work with a for
                                // loop.
                                checked { i++; }
                            }
                            // Clearing first keeps row indices aligned with entry indices, so row
                            // j is the one just added for entry j.
                            MyProject.Forms.frmMain.dgvMainRoutingTable.Rows.Clear();
                            int lastRow = checked(entryCount - 1);
                            for (int j = 0; j <= lastRow; j = checked(j + 1))
                            {
                                MyProject.Forms.frmMain.dgvMainRoutingTable.Rows.Add();
                                // Grid columns 0 to 3 take station name, comIP, phone MAC and
                                // phone ID, in that order.
                                MyProject.Forms.frmMain.dgvMainRoutingTable.Rows[j].Cells[0].Value = VGgrData[j].stationName;
                                MyProject.Forms.frmMain.dgvMainRoutingTable.Rows[j].Cells[1].Value = VGgrData[j].comIP;
                                MyProject.Forms.frmMain.dgvMainRoutingTable.Rows[j].Cells[2].Value = VGgrData[j].phoneMAC;
                                MyProject.Forms.frmMain.dgvMainRoutingTable.Rows[j].Cells[3].Value = VGgrData[j].phoneID;
                            }
                        }
                    }
                    else
                    {
                        // The same parsing as the VGgr branch, written into grEntries, grData and
                        // grDataOld instead.
                        tagStart = checked(data.IndexOf("<grEntries>") + 11);
                        tagEnd = data.IndexOf("</grEntries>");
                        int entryCount = int.Parse(data.Substring(tagStart, checked(tagEnd - tagStart)));
                        grEntries = entryCount;
                        grEntriesOld = grEntries;
                        bool hasEntries = entryCount > 0;
                        if (hasEntries)
                        {
                            tagStart = data.IndexOf("<s>");
                            tagEnd = checked(data.Length - tagStart - 1);
                            string remaining = data.Substring(tagStart, tagEnd);
                            int lastEntry = checked(entryCount - 1);
                            for (int k = 0; k <= lastEntry; k = checked(k + 1))
                            {
                                tagStart = checked(remaining.IndexOf("<s>") + 3);
                                tagEnd = remaining.IndexOf("</s>");
                                grData[k].stationName = remaining.Substring(tagStart, checked(tagEnd - tagStart));
                                grDataOld[k].stationName = grData[k].stationName;
                                tagStart = checked(remaining.IndexOf("<c>") + 3);
                                tagEnd = remaining.IndexOf("</c>");
                                grData[k].comIP = remaining.Substring(tagStart, checked(tagEnd - tagStart));
                                grDataOld[k].comIP = grData[k].comIP;
                                tagStart = checked(remaining.IndexOf("<p>") + 3);
                                tagEnd = remaining.IndexOf("</p>");
                                grData[k].phoneMAC = remaining.Substring(tagStart, checked(tagEnd - tagStart));
                                grDataOld[k].phoneMAC = grData[k].phoneMAC;
                                tagStart = checked(remaining.IndexOf("<i>") + 3);
                                tagEnd = remaining.IndexOf("</i>");
                                grData[k].phoneID = remaining.Substring(tagStart, checked(tagEnd - tagStart));
                                grDataOld[k].phoneID = grData[k].phoneID;
                                // As in the branch above, this drops everything through the
                                // current "</i>" so the next pass starts at the following entry.
                                remaining = remaining.Substring(checked(tagEnd + 4));
                            }
                            MyProject.Forms.frmMain.dgvMainRoutingTable.Rows.Clear();
                            int lastRow = checked(entryCount - 1);
                            for (int l = 0; l <= lastRow; l = checked(l + 1))
                            {
                                MyProject.Forms.frmMain.dgvMainRoutingTable.Rows.Add();
                                MyProject.Forms.frmMain.dgvMainRoutingTable.Rows[l].Cells[0].Value = grData[l].stationName;
                                MyProject.Forms.frmMain.dgvMainRoutingTable.Rows[l].Cells[1].Value = grData[l].comIP;
                                MyProject.Forms.frmMain.dgvMainRoutingTable.Rows[l].Cells[2].Value = grData[l].phoneMAC;
                                MyProject.Forms.frmMain.dgvMainRoutingTable.Rows[l].Cells[3].Value = grData[l].phoneID;
                            }
                        }
                    }
                    // Looks in the file name for one or two digits, a dash, one or two digits, a
                    // dash and four digits. The first match is shown after "Last Known".
                    Match match = Regex.Match(myFilename, "(\\d{1,2})-(\\d{1,2})-(\\d{4})");
                    bool success = match.Success;
                    if (success)
                    {
                        MyProject.Forms.frmMain.lbLocation.Text = "Location: Last Known: " + match.Value;
                    }
                    else
                    {
                        MyProject.Forms.frmMain.lbLocation.Text = "Location: Last Known";
                    }
                    // Green marks a completed load, and the bad-format branch uses red.
                    MyProject.Forms.frmMain.lbLocation.ForeColor = Color.Green;
                    MyProject.Forms.LogWindow.disableButtons();
                    tMsgBox("File Loaded.", true, 1000, true, false);
                }
                else
                {
                    // Reached both for a file without the "<config>" prefix and for one whose read
                    // failed, since data is still empty then.
                    Interaction.MsgBox("File seems to be in incorrect format.", MsgBoxStyle.OkOnly, null);
                    MyProject.Forms.frmMain.lbLocation.Text = "Location: Error loading from file";
                    MyProject.Forms.frmMain.lbLocation.ForeColor = Color.Red;
                }
            }
            else
            {
                // A missing file changes no fields and no location label, but sync(true) below
                // still runs.
                Interaction.MsgBox("File not found.", MsgBoxStyle.OkOnly, "Error");
            }
            // Runs after every path that does not throw, including file-not-found and bad format.
            sync(true);
            // Clears the flag that the leading-characters block may have set, so it does not carry
            // into later work.
            settingLeadingChars = false;
        }
    }
}
