/*
 * Handles the data-formatting, time-offset, DST and related controls of the main form. Each
 * control event copies a choice into the now field of an slData entry, then calls
 * ckDataFormattingForChanges or recolours a set button. btSetDataFormatting_Click later compares
 * now with old for each entry and writes the changed ones to the unit. Each write is udpConnect, a
 * message of "^^VxW" plus the entry's name and value, udpDisconnect and waitFor(400), and sent
 * records what went out. The two IP settings travel as four raw bytes, the extended-digits and
 * entry 34 settings as a single character or byte, and the rest as text; mySafeMode makes settings
 * be rewritten even when unchanged.
 */
using System;
using System.Drawing;
using System.Linq;
using System.Runtime.CompilerServices;
using System.Windows.Forms;
using CustomControls;
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;
using DraviVia.My;
using static DraviVia.Mod1;

namespace DraviVia
{
    public partial class frmMain : Form
    {
        

        /// <summary>
        /// Writes pending data-formatting settings to the unit. It calls sync(true) until
        /// overallConnected is set, at most four times (one call plus three retries). It then goes
        /// on if connected or if mySafeMode or advancedMode is set, and otherwise shows a
        /// connection error. The writes follow a fixed order: destination type (15), destination IP
        /// (13), baud (22, serial only), call accounting IP (14), then the setWords list.
        /// SetOptionByte, a change check, another sync and isSaved run last.
        /// </summary>
        public void btSetDataFormatting_Click(object sender, EventArgs e)
        {
            settingLeadingChars = true;
            int resyncAttempt = 0;
            while (true)
            {
                sync(true);
                if (overallConnected) break;
                if (resyncAttempt >= 3) break;
                resyncAttempt += 1;
            }
            // The non-short-circuit | gives the same result as || here, so mySafeMode or
            // advancedMode lets the writes proceed even when no sync set overallConnected.
            if (overallConnected | mySafeMode | advancedMode)
            {
                showRefreshingResponse();

                // dstn mirrors the selected destination radio as "I", "G" or "S"; with none
                // selected it stays empty, and that empty code is what entry 15 would be written
                // with.
                string dstn = "";
                if (rbBroadcast.Checked) dstn = "I";
                else if (rbSR.Checked) dstn = "G";
                else if (rbSerial.Checked) dstn = "S";
                // Entry 15 is written only if changed or in mySafeMode; its sent value is taken
                // from the radio buttons via dstn rather than from slData[15].now.
                if (Operators.CompareString(slData[15].now, slData[15].old, false) != 0 | mySafeMode)
                {
                    settingThis = slData[15].name;
                    slData[15].sent = dstn;
                    overallConnected = false;
                    udpConnect("", "");
                    // Entry 15 goes out as text: prefix, entry name, then the one-letter
                    // destination code.
                    udpSendMessage("^^VxW" + slData[15].name + dstn);
                    udpDisconnect();
                    waitFor(400);
                }

                // Indexes handled by the loop below. Per this file's handlers, 16 comes from
                // ckbDollar, 17 from ckbLimitedFormat, 18 from the rbDL radios, 20 from
                // ckbOutbound and 21 from ckbDetailed; 8 and 34 get their own encoding.
                int[] setWords = { 8, 16, 17, 18, 20, 21, 34 };
                if (Operators.CompareString(slData[13].now, slData[13].old, false) != 0 | mySafeMode)
                {
                    settingThis = slData[13].name;
                    overallConnected = false;

                    // The destination IP is accepted either dotted or as eight hex digits, two per
                    // octet; e.g. "C0A80001" yields "192", "168", "0", "1". A dot-free value
                    // shorter than eight characters makes Substring throw.
                    string[] ipTmp = new string[4];
                    if (slData[13].now.Contains("."))
                        ipTmp = slData[13].now.Split('.');
                    else
                    {
                        string mtmp = slData[13].now.Substring(0, 2);
                        ipTmp[0] = Convert.ToInt64(mtmp, 16).ToString();
                        mtmp = slData[13].now.Substring(2, 2);
                        ipTmp[1] = Convert.ToInt64(mtmp, 16).ToString();
                        mtmp = slData[13].now.Substring(4, 2);
                        ipTmp[2] = Convert.ToInt64(mtmp, 16).ToString();
                        mtmp = slData[13].now.Substring(6, 2);
                        ipTmp[3] = Convert.ToInt64(mtmp, 16).ToString();
                    }
                    // Each part becomes one byte. int.Parse throws on non-numeric text,
                    // Convert.ToByte throws above 255, and a dotted value with fewer than four
                    // parts makes ipTmp[i] go out of range.
                    byte[] iptByte = new byte[4];
                    int i = 0;
                    do
                    {
                        iptByte[i] = Convert.ToByte(int.Parse(ipTmp[i]));
                        i += 1;
                    }
                    while (i <= 3);

                    string cardDate00Fix = "";
                    string x = "";
                    int j = 0;
                    do
                    {
                        // Conversion.Hex gives a single digit for values below 16, so the next
                        // line pads it to two.
                        x = Conversion.Hex(int.Parse(Convert.ToString(iptByte[j])));
                        if (x.Length == 1)
                            x = "0" + x;
                        cardDate00Fix += x;
                        j += 1;
                    }
                    while (j <= 3);

                    slData[13].sent = cardDate00Fix;
                    udpConnect("", "");
                    // The address is sent as the four raw bytes after the name, not as text.
                    udpSendMessageWByteArray("^^VxW" + slData[13].name, iptByte);
                    udpDisconnect();
                    waitFor(400);
                }
                // Baud (entry 22) is written only when the destination is serial, and only if
                // changed or in mySafeMode.
                if (Operators.CompareString(dstn, "S", false) == 0)
                    if (Operators.CompareString(slData[22].now, slData[22].old, false) != 0 | mySafeMode)
                    {
                        settingThis = slData[22].name;
                        slData[22].sent = slData[22].now;
                        overallConnected = false;
                        udpConnect("", "");
                        udpSendMessage("^^VxW" + slData[22].name + slData[22].now);
                        udpDisconnect();
                        waitFor(400);
                    }
                if (Operators.CompareString(slData[14].now, slData[14].old, false) != 0 | mySafeMode)
                {
                    settingThis = slData[14].name;
                    overallConnected = false;

                    string[] ipTmp = new string[4];
                    if (slData[14].now.Contains("."))
                        ipTmp = slData[14].now.Split(new[] { '.' });
                    else
                    {
                        string mtmp = slData[14].now.Substring(0, 2);
                        ipTmp[0] = Convert.ToInt64(mtmp, 16).ToString();
                        mtmp = slData[14].now.Substring(2, 2);
                        ipTmp[1] = Convert.ToInt64(mtmp, 16).ToString();
                        mtmp = slData[14].now.Substring(4, 2);
                        ipTmp[2] = Convert.ToInt64(mtmp, 16).ToString();
                        mtmp = slData[14].now.Substring(6, 2);
                        ipTmp[3] = Convert.ToInt64(mtmp, 16).ToString();
                    }
                    byte[] iptByte = new byte[4];
                    int i = 0;
                    do
                    {
                        iptByte[i] = Convert.ToByte(int.Parse(ipTmp[i]));
                        i += 1;
                    }
                    while (i <= 3);

                    string cardDate01Fix = "";
                    string x = "";
                    int j = 0;
                    do
                    {
                        x = Conversion.Hex(int.Parse(Convert.ToString(iptByte[j])));
                        if (x.Length == 1) x = "0" + x;
                        cardDate01Fix += x;
                        j += 1;
                    }
                    while (j <= 3);

                    slData[14].sent = cardDate01Fix;
                    udpConnect("", "");
                    udpSendMessageWByteArray("^^VxW" + slData[14].name, iptByte);
                    udpDisconnect();
                    waitFor(400);
                }
                foreach (int ind in setWords)
                {
                    // Index 8 is written on every run, changed or not. During the setup wizard,
                    // index 34 is skipped entirely.
                    if (Operators.CompareString(slData[ind].now, slData[ind].old, false) != 0 | mySafeMode | ind == 8)
                    {
                        settingThis = slData[ind].name;
                        slData[ind].sent = slData[ind].now;
                        overallConnected = false;

                        string toSend = "";
                        if (ind == 8)
                        {
                            // With ckbExtDigits unchecked, the character with code 1 is sent. With
                            // it checked, the character whose code is ndExtDigits.Value plus one
                            // is sent; e.g. a value of 4 stores "5" in slData[8].now and sends the
                            // character with code 5.
                            if (!ckbExtDigits.Checked)
                            {
                                toSend = "\u0001";
                                slData[8].sent = "\u0001";
                            }
                            else
                            {
                                // slData[8].now is overwritten with the numeric string, so now
                                // holds the number while sent holds the character built from it.
                                slData[8].now = Convert.ToString(ndExtDigits.Value + 1M);
                                if (Versioned.IsNumeric(slData[8].now))
                                {
                                    if (Conversions.ToDouble(slData[8].now) > 0.0)
                                    {
                                        toSend = Convert.ToString(Strings.Chr(int.Parse(slData[8].now)));
                                        slData[8].sent = Convert.ToString(Strings.Chr(int.Parse(slData[8].now)));
                                    }
                                    else
                                    {
                                        toSend = "\u0001";
                                        slData[8].sent = "\u0001";
                                    }
                                }
                                else
                                    continue;
                            }
                        }
                        else if (ind == 34 && runningSetupWizard == false)
                        {
                            // Outside the wizard, entry 34 is computed here. With IsVertexG, the
                            // stored text is normalised through int.Parse. Otherwise,
                            // ndOmitLeadingChars plus one is used; e.g. 3 becomes "4". In both
                            // branches a negative value becomes 1.
                            if (IsVertexG)
                            {
                                if (int.Parse(slData[ind].now) < 0)
                                    slData[ind].now = Convert.ToString(1);
                                else
                                {
                                    slData[ind].now = int.Parse(slData[ind].now).ToString();
                                }
                            }
                            else
                            {
                                decimal wisor34 = ndOmitLeadingChars.Value;
                                slData[ind].now = Convert.ToString(wisor34);
                                if (int.Parse(slData[ind].now) < 0)
                                    slData[ind].now = Convert.ToString(1);
                                else
                                {
                                    // checked makes an addition past int.MaxValue throw instead of
                                    // wrapping.
                                    slData[ind].now = checked(int.Parse(slData[ind].now) + 1).ToString();
                                }
                            }
                            // The two assignments leave now and sent equal to the computed value.
                            slData[ind].sent = slData[ind].now;
                            slData[ind].now = slData[ind].sent;
                            toSend = slData[ind].now;
                            udpConnect("", "");
                            // Entry 34 goes out as one byte, not text, so a value outside 0–255
                            // makes Conversions.ToByte throw. The continue skips the shared text
                            // send below.
                            udpSendMessageWByte("^^VxW" + slData[ind].name, Conversions.ToByte(toSend));
                            udpDisconnect();
                            waitFor(400);
                            continue;
                        }
                        else if (ind == 34 && runningSetupWizard == true)
                            continue;
                        else
                            toSend = slData[ind].now;

                        // Shared path for the remaining indexes: the value is appended as text
                        // after the name.
                        udpConnect("", "");
                        udpSendMessage("^^VxW" + slData[ind].name + toSend);
                        udpDisconnect();
                        waitFor(400);
                    }
                }

                // SetOptionByte(true) runs only after all individual writes. The change check, a
                // fresh sync and isSaved then refresh the form from the unit's state.
                SetOptionByte(true);

                ckDataFormattingForChanges();
                sync(true);
                isSaved();
            }
            else
            {
                // Which error message is shown depends on whether lbLocation's text contains
                // "Local".
                if (lbLocation.Text.Contains("Local"))
                    tMsgBox(connectionError, false, 0, true, false);
                else
                    tMsgBox(lmConnectionError, false, 0, true, false);
            }
        }

        #region "Main Events"
        private void SaveToolStripMenuItem_Click(object sender, EventArgs e)
        {
            configSettingsSave();
        }
       
        /// <summary>
        /// Choosing serial enables the baud radios, the serial menu item and ckbLimitedFormat, and
        /// sets entry 15 to "S". Leaving serial disables and clears them and unchecks
        /// ckbLimitedFormat. Both branches reset entry 22's now to its saved old value and recheck
        /// the matching radio; an old value other than "1", "3" or "9" leaves entry 22 unchanged.
        /// </summary>
        private void rbSerial_CheckedChanged(object sender, EventArgs e)
        {
            if (rbSerial.Checked)
            {
                slData[15].now = "S";
                SerialDataToolStripMenuItem.Enabled = true;
                rb1200.Enabled = true;
                rb9600.Enabled = true;
                rb38400.Enabled = true;
                rb9600.Checked = false;
                ckbLimitedFormat.Enabled = true;
                // Baud codes: "1" for rb1200, "3" for rb38400 and "9" for rb9600, the same codes
                // the rb*_MouseClick handlers store.
                switch (slData[22].old)
                {
                    case "1":
                        {
                            rb1200.Checked = true;
                            slData[22].now = "1";
                            break;
                        }

                    case "3":
                        {
                            rb38400.Checked = true;
                            slData[22].now = "3";
                            break;
                        }

                    case "9":
                        {
                            rb9600.Checked = true;
                            slData[22].now = "9";
                            break;
                        }
                }
            }
            else
            {
                SerialDataToolStripMenuItem.Enabled = false;
                rb1200.Enabled = false;
                rb9600.Enabled = false;
                rb38400.Enabled = false;
                rb1200.Checked = false;
                rb9600.Checked = false;
                rb38400.Checked = false;
                ckbLimitedFormat.Enabled = false;
                ckbLimitedFormat.Checked = false;
                switch (slData[22].old)
                {
                    case "1":
                        {
                            rb1200.Checked = true;
                            slData[22].now = "1";
                            break;
                        }

                    case "3":
                        {
                            rb38400.Checked = true;
                            slData[22].now = "3";
                            break;
                        }

                    case "9":
                        {
                            rb9600.Checked = true;
                            slData[22].now = "9";
                            break;
                        }
                }
            }
            ckDataFormattingForChanges();
        }

        private void ckbCallAccounting_CheckedChanged(object sender, EventArgs e)
        {
            if (ckbCallAccounting.Checked)
            {
                ((Control)ipCallAccounting).Enabled = true;
                slData[14].now = ipCallAccounting.Text;
            }
            else
            {
                ((Control)ipCallAccounting).Enabled = false;
                slData[14].now = "0.0.0.0";
            }
            ckDataFormattingForChanges();
        }

        /// <summary>
        /// Entry 17 holds "L" when limited format is checked and "C" otherwise. Limited format
        /// disables the rbDL radios and the outbound, detailed, dollar and extra SIP checkboxes.
        /// The first three checkboxes are also unchecked, which runs their handlers and sets
        /// entries 20, 21 and 16 to "N"; ckbExtraSipFields keeps its checked state.
        /// </summary>
        private void ckbLimitedFormat_CheckedChanged(object sender, EventArgs e)
        {
            if (ckbLimitedFormat.Checked)
                slData[17].now = "L";
            else
                slData[17].now = "C";
            ckDataFormattingForChanges();
            if (ckbLimitedFormat.Checked == false)
            {
                rbDLEnd.Enabled = true;
                rbDLStart.Enabled = true;
                rbDLBoth.Enabled = true;
                ckbOutbound.Enabled = true;
                ckbDetailed.Enabled = true;
                ckbDollar.Enabled = true;
                ckbExtraSipFields.Enabled = true;
            }
            else
            {
                rbDLStart.Enabled = false;
                rbDLEnd.Enabled = false;
                rbDLBoth.Enabled = false;
                ckbOutbound.Enabled = false;
                ckbOutbound.Checked = false;
                ckbDetailed.Enabled = false;
                ckbDetailed.Checked = false;
                ckbDollar.Enabled = false;
                ckbDollar.Checked = false;
                ckbExtraSipFields.Enabled = false;
            }
        }

        /// <summary>
        /// This only toggles ipDestination and records "I" in entry 15; the change check for this
        /// radio runs from rbBroadcast_MouseClick.
        /// </summary>
        private void rbBroadcast_CheckedChanged(object sender, EventArgs e)
        {
            if (rbBroadcast.Checked)
            {
                ((Control)ipDestination).Enabled = true;
                slData[15].now = "I";
            }
            else
            {
                ((Control)ipDestination).Enabled = false;
            }
        }

        /// <summary>
        /// Copies the text into entry 2 and highlights btSetUnitNumber in pale yellow only while it
        /// differs from the saved value; going back to the saved text disables the button again.
        /// </summary>
        private void tbUnitNumber_TextChanged(System.Object sender, System.EventArgs e)
        {
            slData[2].now = tbUnitNumber.Text;
            if (Operators.CompareString(slData[2].now, slData[2].old, false) != 0)
            {
                btSetUnitNumber.Enabled = true;
                btSetUnitNumber.BackColor = Color.FromArgb(255, 255, 192);
            }
            else
            {
                btSetUnitNumber.Enabled = false;
                btSetUnitNumber.BackColor = System.Drawing.Color.Transparent;
            }
        }

        /// <summary>
        /// With rbTOEnter checked, the offset comes from the hour and minute combo boxes; otherwise
        /// it comes from the myTimeZones entry at the selected index. Entry 23 is then compared
        /// with its saved value to set the button state.
        /// </summary>
        private void cbTimeOffset_SelectedIndexChanged(System.Object sender, System.EventArgs e)
        {
            if (rbTOEnter.Checked)
            {
                int hr = int.Parse(Convert.ToString(cbTOHours.SelectedItem));
                int min = int.Parse(Convert.ToString(cbTOMins.SelectedItem));
                setTimeOffset(hr, min, false);
            }
            else
            {
                int hr = myTimeZones[cbTimeOffset.SelectedIndex].offsetHrs;
                int min = myTimeZones[cbTimeOffset.SelectedIndex].offsetMins;
                setTimeOffset(hr, min, false);
            }
            if (Operators.CompareString(slData[23].now, slData[23].old, false) != 0)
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

        /// <summary>
        /// Encodes the offset as one byte: four units per hour, one per 15 minutes, plus 128 when
        /// the hour is negative. E.g. -5 hours and 30 minutes gives 20 + 2 + 128 = 150, stored in
        /// entry 23 as "96". The sign comes from the hour alone, so an hour of 0 always encodes as
        /// positive. Minutes other than 0, 15, 30 or 45 only show a message and add nothing. Hours
        /// above 31 push the total past 255, and Convert.ToByte then throws.
        /// </summary>
        private void cbTOHours_SelectedIndexChanged(System.Object sender, System.EventArgs e)
        {
            int hr = Conversions.ToInteger(cbTOHours.SelectedItem);
            int min = Conversions.ToInteger(cbTOMins.SelectedItem);
            byte timeOffsetFix;
            bool isNegative;
            int timeOffsetTmp = 0;
            if (hr < 0)
            {
                hr *= -1;
                isNegative = true;
            }
            else
            {
                isNegative = false;
            }
            timeOffsetTmp += hr * 4;
            switch (min)
            {
                case 0:
                    {
                        break;
                    }

                case 15:
                    {
                        timeOffsetTmp += 1;
                        break;
                    }

                case 30:
                    {
                        timeOffsetTmp += 2;
                        break;
                    }

                case 45:
                    {
                        timeOffsetTmp += 3;
                        break;
                    }

                default:
                    {
                        Interaction.MsgBox("Minutes error in time offset.", MsgBoxStyle.OkCancel, "Error");
                        break;
                    }
            }
            if (isNegative)
                timeOffsetTmp += 128;
            timeOffsetFix = Convert.ToByte(timeOffsetTmp);
            // Conversion.Hex reads the decimal string back as a number before formatting, so the
            // byte 150 becomes "96".
            slData[23].now = Conversion.Hex(Convert.ToString(timeOffsetFix));
            if (Operators.CompareString(slData[23].now, slData[23].old, false) != 0)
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

        /// <summary>
        /// Same encoding as cbTOHours_SelectedIndexChanged, so a change in either box recomputes
        /// entry 23 from both boxes.
        /// </summary>
        private void cbTOMins_SelectedIndexChanged(System.Object sender, System.EventArgs e)
        {
            int hr = Conversions.ToInteger(cbTOHours.SelectedItem);
            int min = Conversions.ToInteger(cbTOMins.SelectedItem);
            byte timeOffsetFix;
            bool isNegative;
            int timeOffsetTmp = 0;
            if (hr < 0)
            {
                hr *= -1;
                isNegative = true;
            }
            else
            {
                isNegative = false;
            }
            timeOffsetTmp += hr * 4;
            switch (min)
            {
                case 0:
                    {
                        break;
                    }

                case 15:
                    {
                        timeOffsetTmp += 1;
                        break;
                    }

                case 30:
                    {
                        timeOffsetTmp += 2;
                        break;
                    }

                case 45:
                    {
                        timeOffsetTmp += 3;
                        break;
                    }

                default:
                    {
                        Interaction.MsgBox("Minutes error in time offset.", MsgBoxStyle.OkCancel, "Error");
                        break;
                    }
            }
            if (isNegative)
                timeOffsetTmp += 128;
            timeOffsetFix = Convert.ToByte(timeOffsetTmp);
            slData[23].now = Conversion.Hex(Convert.ToString(timeOffsetFix));
            if (Operators.CompareString(slData[23].now, slData[23].old, false) != 0)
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

        /// <summary>
        /// Each of the six DST combo handlers reads all six selections as 1-based numbers; an
        /// unselected box (index -1) gives 0. They pass these to setDST as start month, day and
        /// year, then end month, day and year, taken from the S3, S2, S1, E3, E2 and E1 boxes in
        /// that order. btSetDST is highlighted only while entry 28 differs from its saved value.
        /// </summary>
        private void cbDSTS1_SelectedIndexChanged(System.Object sender, System.EventArgs e)
        {
            // The + 1L sum is computed as long and then cast back to int.
            int tsmo = (int)(cbDSTS3.SelectedIndex + 1L);
            int tsda = (int)(cbDSTS2.SelectedIndex + 1L);
            int tsyr = (int)(cbDSTS1.SelectedIndex + 1L);
            int temo = (int)(cbDSTE3.SelectedIndex + 1L);
            int teda = (int)(cbDSTE2.SelectedIndex + 1L);
            int teyr = (int)(cbDSTE1.SelectedIndex + 1L);
            setDST(tsmo, tsda, tsyr, temo, teda, teyr, false);
            if (Operators.CompareString(slData[28].now, slData[28].old, false) == 0)
            {
                btSetDST.Enabled = false;
                btSetDST.BackColor = Color.Transparent;
            }
            else
            {
                btSetDST.Enabled = true;
                btSetDST.BackColor = Color.FromArgb(255, 255, 192);
            }
        }

        /// <summary>
        /// Same as cbDSTS1_SelectedIndexChanged; any of the six boxes recomputes from all of them.
        /// </summary>
        private void cbDSTS2_SelectedIndexChanged(System.Object sender, System.EventArgs e)
        {
            int tsmo = (int)(cbDSTS3.SelectedIndex + 1L);
            int tsda = (int)(cbDSTS2.SelectedIndex + 1L);
            int tsyr = (int)(cbDSTS1.SelectedIndex + 1L);
            int temo = (int)(cbDSTE3.SelectedIndex + 1L);
            int teda = (int)(cbDSTE2.SelectedIndex + 1L);
            int teyr = (int)(cbDSTE1.SelectedIndex + 1L);
            setDST(tsmo, tsda, tsyr, temo, teda, teyr, false);
            if (Operators.CompareString(slData[28].now, slData[28].old, false) == 0)
            {
                btSetDST.Enabled = false;
                btSetDST.BackColor = Color.Transparent;
            }
            else
            {
                btSetDST.Enabled = true;
                btSetDST.BackColor = Color.FromArgb(255, 255, 192);
            }
        }

        private void cbDSTS3_SelectedIndexChanged(System.Object sender, System.EventArgs e)
        {
            int tsmo = (int)(cbDSTS3.SelectedIndex + 1L);
            int tsda = (int)(cbDSTS2.SelectedIndex + 1L);
            int tsyr = (int)(cbDSTS1.SelectedIndex + 1L);
            int temo = (int)(cbDSTE3.SelectedIndex + 1L);
            int teda = (int)(cbDSTE2.SelectedIndex + 1L);
            int teyr = (int)(cbDSTE1.SelectedIndex + 1L);
            setDST(tsmo, tsda, tsyr, temo, teda, teyr, false);
            if (Operators.CompareString(slData[28].now, slData[28].old, false) == 0)
            {
                btSetDST.Enabled = false;
                btSetDST.BackColor = Color.Transparent;
            }
            else
            {
                btSetDST.Enabled = true;
                btSetDST.BackColor = Color.FromArgb(255, 255, 192);
            }
        }

        private void cbDSTE1_SelectedIndexChanged(System.Object sender, System.EventArgs e)
        {
            int tsmo = (int)(cbDSTS3.SelectedIndex + 1L);
            int tsda = (int)(cbDSTS2.SelectedIndex + 1L);
            int tsyr = (int)(cbDSTS1.SelectedIndex + 1L);
            int temo = (int)(cbDSTE3.SelectedIndex + 1L);
            int teda = (int)(cbDSTE2.SelectedIndex + 1L);
            int teyr = (int)(cbDSTE1.SelectedIndex + 1L);
            setDST(tsmo, tsda, tsyr, temo, teda, teyr, false);
            if (Operators.CompareString(slData[28].now, slData[28].old, false) == 0)
            {
                btSetDST.Enabled = false;
                btSetDST.BackColor = Color.Transparent;
            }
            else
            {
                btSetDST.Enabled = true;
                btSetDST.BackColor = Color.FromArgb(255, 255, 192);
            }
        }

        private void cbDSTE2_SelectedIndexChanged(System.Object sender, System.EventArgs e)
        {
            int tsmo = (int)(cbDSTS3.SelectedIndex + 1L);
            int tsda = (int)(cbDSTS2.SelectedIndex + 1L);
            int tsyr = (int)(cbDSTS1.SelectedIndex + 1L);
            int temo = (int)(cbDSTE3.SelectedIndex + 1L);
            int teda = (int)(cbDSTE2.SelectedIndex + 1L);
            int teyr = (int)(cbDSTE1.SelectedIndex + 1L);
            setDST(tsmo, tsda, tsyr, temo, teda, teyr, false);
            if (Operators.CompareString(slData[28].now, slData[28].old, false) == 0)
            {
                btSetDST.Enabled = false;
                btSetDST.BackColor = Color.Transparent;
            }
            else
            {
                btSetDST.Enabled = true;
                btSetDST.BackColor = Color.FromArgb(255, 255, 192);
            }
        }

        private void cbDSTE3_SelectedIndexChanged(System.Object sender, System.EventArgs e)
        {
            int tsmo = (int)(cbDSTS3.SelectedIndex + 1L);
            int tsda = (int)(cbDSTS2.SelectedIndex + 1L);
            int tsyr = (int)(cbDSTS1.SelectedIndex + 1L);
            int temo = (int)(cbDSTE3.SelectedIndex + 1L);
            int teda = (int)(cbDSTE2.SelectedIndex + 1L);
            int teyr = (int)(cbDSTE1.SelectedIndex + 1L);
            setDST(tsmo, tsda, tsyr, temo, teda, teyr, false);
            if (Operators.CompareString(slData[28].now, slData[28].old, false) == 0)
            {
                btSetDST.Enabled = false;
                btSetDST.BackColor = Color.Transparent;
            }
            else
            {
                btSetDST.Enabled = true;
                btSetDST.BackColor = Color.FromArgb(255, 255, 192);
            }
        }

        /// <summary>
        /// Checking DST enables the six combo boxes and passes their current selections to setDST;
        /// unchecking disables them and passes all zeros. The btSetDST highlight then follows the
        /// same entry 28 comparison as the combo handlers.
        /// </summary>
        private void ckbDLST_CheckedChanged(object sender, EventArgs e)
        {
            if (ckbDLST.Checked)
            {
                cbDSTE1.Enabled = true;
                cbDSTE2.Enabled = true;
                cbDSTE3.Enabled = true;
                cbDSTS1.Enabled = true;
                cbDSTS2.Enabled = true;
                cbDSTS3.Enabled = true;

                int tsmo = (int)(cbDSTS3.SelectedIndex + 1L);
                int tsda = (int)(cbDSTS2.SelectedIndex + 1L);
                int tsyr = (int)(cbDSTS1.SelectedIndex + 1L);
                int temo = (int)(cbDSTE3.SelectedIndex + 1L);
                int teda = (int)(cbDSTE2.SelectedIndex + 1L);
                int teyr = (int)(cbDSTE1.SelectedIndex + 1L);
                setDST(tsmo, tsda, tsyr, temo, teda, teyr, false);
            }
            else
            {
                cbDSTE1.Enabled = false;
                cbDSTE2.Enabled = false;
                cbDSTE3.Enabled = false;
                cbDSTS1.Enabled = false;
                cbDSTS2.Enabled = false;
                cbDSTS3.Enabled = false;
                setDST(0, 0, 0, 0, 0, 0, false);
            }
            if (Operators.CompareString(slData[28].now, slData[28].old, false) == 0)
            {
                btSetDST.Enabled = false;
                btSetDST.BackColor = Color.Transparent;
            }
            else
            {
                btSetDST.Enabled = true;
                btSetDST.BackColor = Color.FromArgb(255, 255, 192);
            }
        }

        /// <summary>
        /// The four time server boxes copy straight into entries 24 to 27, with no change check or
        /// button highlight.
        /// </summary>
        private void tbTimeServer1_TextChanged(object sender, EventArgs e)
        {
            slData[24].now = tbTimeServer1.Text;
        }

        private void tbTimeServer2_TextChanged(object sender, EventArgs e)
        {
            slData[25].now = tbTimeServer2.Text;
        }

        private void tbTimeServer3_TextChanged(object sender, EventArgs e)
        {
            slData[26].now = tbTimeServer3.Text;
        }

        private void tbTimeServer4_TextChanged(object sender, EventArgs e)
        {
            slData[27].now = tbTimeServer4.Text;
        }

        private void FromBoxToolStripMenuItem_Click(object sender, EventArgs e)
        {
            showNoResponse();
            downloadAll();
        }

        /// <summary>
        /// The mouse-click handlers store the destination code in entry 15 and run the change
        /// check; they fire only on a mouse click, not when Checked is set from code.
        /// </summary>
        private void rbBroadcast_MouseClick(object sender, MouseEventArgs e)
        {
            slData[15].now = "I";
            ckDataFormattingForChanges();
        }

        private void rbSR_MouseClick(object sender, MouseEventArgs e)
        {
            slData[15].now = "G";
            ckDataFormattingForChanges();
        }

        private void rbSerial_MouseClick(object sender, MouseEventArgs e)
        {
            slData[15].now = "S";
            ckDataFormattingForChanges();
        }

        /// <summary>
        /// Entry 22 gets "1", "9" or "3" for 1200, 9600 and 38400, the codes
        /// rbSerial_CheckedChanged matches against.
        /// </summary>
        private void rb1200_MouseClick(object sender, MouseEventArgs e)
        {
            slData[22].now = "1";
            ckDataFormattingForChanges();
        }

        private void rb9600_MouseClick(object sender, MouseEventArgs e)
        {
            slData[22].now = "9";
            ckDataFormattingForChanges();
        }

        private void rb38400_MouseClick(object sender, MouseEventArgs e)
        {
            slData[22].now = "3";
            ckDataFormattingForChanges();
        }
        
        /// <summary>
        /// The outbound, detailed and dollar checkboxes store "Y" or "N" in entries 20, 21 and 16.
        /// </summary>
        private void ckbOutbound_CheckedChanged(object sender, EventArgs e)
        {
            if (ckbOutbound.Checked)
                slData[20].now = "Y";
            else
                slData[20].now = "N";
            ckDataFormattingForChanges();
        }

        private void ckbDetailed_CheckedChanged(object sender, EventArgs e)
        {
            if (ckbDetailed.Checked)
                slData[21].now = "Y";
            else
                slData[21].now = "N";
            ckDataFormattingForChanges();
        }

        private void ckbDollar_CheckedChanged(object sender, EventArgs e)
        {
            if (ckbDollar.Checked)
                slData[16].now = "Y";
            else
                slData[16].now = "N";
            ckDataFormattingForChanges();
        }

        /// <summary>
        /// While the splash screen is visible, edits are not copied into entry 13, so values placed
        /// in the control at that time are not marked as changes.
        /// </summary>
        private void ipDestination_ipTextChanged()
        {
            if (!My.MyProject.Forms.splashScreen.Visible)
            {
                slData[13].now = ipDestination.Text;
                ckDataFormattingForChanges();
            }
        }

        /// <summary>
        /// Same splash-screen guard as ipDestination_ipTextChanged, here for entry 14.
        /// </summary>
        private void ipCallAccounting_ipTextChanged()
        {
            if (!My.MyProject.Forms.splashScreen.Visible)
            {
                slData[14].now = ipCallAccounting.Text;
                ckDataFormattingForChanges();
            }
        }

        private void FromFileToolStripMenuItem_Click(object sender, EventArgs e)
        {
            configSettingsLoad(false);
        }

        /// <summary>
        /// Entry 18 holds "S", "E" or "B" for the rbDLStart, rbDLEnd and rbDLBoth radios.
        /// </summary>
        private void rbDLStart_MouseClick(object sender, MouseEventArgs e)
        {
            slData[18].now = "S";
            ckDataFormattingForChanges();
        }

        private void rbDLEnd_MouseClick(object sender, MouseEventArgs e)
        {
            slData[18].now = "E";
            ckDataFormattingForChanges();
        }

        private void rbDLBoth_MouseClick(object sender, MouseEventArgs e)
        {
            slData[18].now = "B";
            ckDataFormattingForChanges();
        }

        /// <summary>
        /// LoadingApp is cleared before configSettingsDefaults runs. When connected, it re-syncs
        /// and calls ndOmitLeadingChars_ValueChanged directly with a new object and empty EventArgs
        /// so that handler runs against the new values. lbLocation is then set to show "Location:
        /// Defaults" in green.
        /// </summary>
        private void DefaultsToolStripMenuItem_Click(object sender, System.EventArgs e)
        {
            LoadingApp = false;
            configSettingsDefaults();
            if (overallConnected == true)
            {
                sync(true);
                ndOmitLeadingChars_ValueChanged(new object(), new System.EventArgs());
            }
            lbLocation.Text = "Location: Defaults";
            lbLocation.ForeColor = Color.Green;
        }

        private void RemoteLocationManagerToolStripMenuItem_Click(object sender, System.EventArgs e)
        {
            My.MyProject.Forms.LocationManager.Show();
            My.MyProject.Forms.LocationManager.Focus();
        }

        /// <summary>
        /// mySafeMode is set while btSetTimeOffset_Click runs and cleared at the end; in
        /// btSetDataFormatting_Click the same flag makes settings be rewritten even when unchanged.
        /// After the call, the time label shows "NTP", servedTime is cleared, and the wait message
        /// is closed if still open after waitFor(1000).
        /// </summary>
        public void btUpdate_Click(object sender, System.EventArgs e)
        {
            mySafeMode = true;
            tMsgBox("Connecting to NTP server and updating. Please wait...", false, 0, false, false);
            btSetTimeOffset_Click(sender, e);
            lbTimeAndDate.Text = "NTP";
            servedTime = false;
            waitFor(1000);
            if (My.MyProject.Forms.timerMsgbox.Visible) My.MyProject.Forms.timerMsgbox.Close();
            mySafeMode = false;
        }

        private void AllRawDataToolStripMenuItem_Click(object sender, System.EventArgs e)
        {
            My.MyProject.Forms.LogWindow.Show();
            My.MyProject.Forms.LogWindow.Focus();
        }
        #endregion
    }
}
