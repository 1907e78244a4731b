/*
 * Helper routines for the shared Mod1 module: lookups over module-level tables (lmData, eventList,
 * simFilterData, RTP_LENGTHS), checks that read the main form's controls, and small encoders that
 * turn device settings into hex text. SIP status handling is a two-step flow: populateEventList
 * fills eventList once, and getRealStatus and getRawCallData then scan incoming text against those
 * entries, using unknownPoint as the cutoff for a usable match position. RTP counting is another
 * flow: PopulateRTPLengths must seed RTP_LENGTHS before AddRTPPackets, IsRTP or PrintRTPs can give
 * useful results. Several lookups return a boxed bool or int typed as object.
 */
namespace DraviVia
{
    using Microsoft.VisualBasic;
    using Microsoft.VisualBasic.CompilerServices;
    using System;
    using System.Collections.Generic;
    using System.Diagnostics;
    using System.Linq;
    using System.Net;
    using System.Text.RegularExpressions;

    internal sealed partial class Mod1
    {
        /// <summary>
        /// Linear scan of lmData for an entry whose name equals s, returning a boxed true on the
        /// first hit and false for an empty table or no match.
        /// </summary>
        public static object LocationManagerContains(string s)
        {
            locationMangerData[] lmDataArray = lmData;
            int index = 0;
            while (index < lmDataArray.Length)
            {
                locationMangerData mangerData = lmDataArray[index];
                // With false as the last argument, CompareString does a binary comparison, so the
                // name must match exactly, case included.
                if (Operators.CompareString(mangerData.name, s, false) == 0)
                {
                    return true;
                }
                checked { index++; }
            }
            return false;
        }

        /// <summary>
        /// Returns the boxed position of the first lmData entry named s, or -1 when none matches,
        /// so callers can index back into lmData.
        /// </summary>
        public static object LocationManagerIndexOf(string s)
        {
            int i = 0;
            locationMangerData[] lmDataArray = lmData;
            int index = 0;
            while (index < lmDataArray.Length)
            {
                locationMangerData mangerData = lmDataArray[index];
                if (Operators.CompareString(mangerData.name, s, false) == 0)
                {
                    return i;
                }
                // i advances in step with index, so the value returned always equals the array
                // position of the match.
                checked { i++; }
                checked { index++; }
            }
            return -1;
        }

        /// <summary>
        /// Reads the firmware label on the main form, strips the status markers and "n/a", and
        /// reports whether what is left is a whole number strictly greater than ver; for example
        /// "105 (N)" becomes 105, which is above 100.
        /// </summary>
        public static object firmwareAbove(int ver)
        {
            string fv = DraviVia.My.MyProject.Forms.frmMain.lbFirmwareVersion.Text;
            fv = fv.Replace("(O)", "");
            fv = fv.Replace("(N)", "");
            fv = fv.Replace("(Z)", "");
            fv = fv.Replace("(x)", "");
            fv = fv.Replace("n/a", "").Trim();
            // A label mentioning "2 Port" is treated as firmware 92, whatever other text it holds.
            if (fv.Contains("2 Port"))
            {
                fv = Conversions.ToString(92);
            }
            if (Versioned.IsNumeric(fv))
            {
                // Equal versions return false, so firmwareAbove(105) is false on firmware 105.
                if (int.Parse(fv) > ver)
                {
                    return true;
                }
                return false;
            }
            return false;
        }

        /// <summary>
        /// Polls up to `seconds` times, each time requesting a sync and waiting via waitFor(1000),
        /// and returns true as soon as overallConnected has been set during that attempt; zero or a
        /// negative count returns false without syncing.
        /// </summary>
        public static bool poleVertex(int seconds)
        {
            int index = 0;
            while (index < seconds)
            {
                // Cleared before every attempt so that a true left over from an earlier poll
                // cannot count as a fresh connection.
                overallConnected = false;
                sync(true);
                waitFor(0x3e8);
                if (overallConnected)
                {
                    return true;
                }
                checked { index++; }
            }
            return false;
        }

        /// <summary>
        /// Formats each byte as two uppercase hex digits joined by dashes, e.g. {0x0A, 0x1B, 0xFF}
        /// gives "0A-1B-FF"; an empty array yields "".
        /// </summary>
        public static string macToString(byte[] mac)
        {
            string ret = "";
            string temp = "";
            int lastIndex = checked(mac.Length - 1);
            for (int i = 0; i <= lastIndex; i = checked(i + 1))
            {
                temp = Conversion.Hex(mac[i]);
                // Hex gives a single digit for bytes below 16, so a leading zero keeps every group
                // two characters wide.
                if (temp.Length == 1)
                {
                    temp = "0" + temp;
                }
                if (i == 0)
                {
                    ret = temp;
                }
                else
                {
                    ret = ret + "-" + temp;
                }
            }
            return ret;
        }

        /// <summary>
        /// Resolves this machine's host name and returns the first address in the resulting list as
        /// text, whichever address family it belongs to; an empty list throws.
        /// </summary>
        public static object getMyIP()
        {
            string host = Dns.GetHostName();
            return Dns.GetHostByName(host).AddressList[0].ToString();
        }

        /// <summary>
        /// Whole seconds from the Unix epoch to the local clock time, so the local UTC offset is
        /// part of the result; the checked cast throws OverflowException once the count exceeds
        /// int.MaxValue.
        /// </summary>
        public static int getEpocSeconds() =>
            checked((int)Math.Round((DateTime.Now - new DateTime(0x7b2, 1, 1, 0, 0, 0, 0)).TotalSeconds));

        /// <summary>
        /// Same count as getEpocSeconds but measured from the UTC clock, so the two differ by the
        /// machine's UTC offset.
        /// </summary>
        public static int getEpocSecondsGMT() =>
            checked((int)Math.Round((DateTime.UtcNow - new DateTime(0x7b2, 1, 1, 0, 0, 0, 0)).TotalSeconds));

        /// <summary>
        /// Treats each enabled "Set"/"Send" button on the main form as a pending change and builds
        /// one indented line per button, in a fixed order, each ending with a carriage return only.
        /// </summary>
        public static string checkForChanges()
        {
            string display = "";
            if (DraviVia.My.MyProject.Forms.frmMain.btSetUnitNumber.Enabled)
            {
                display += "  - Unit Number\r";
            }
            if (DraviVia.My.MyProject.Forms.frmMain.btSetIPSettings.Enabled)
            {
                display += "  - IP Settings\r";
            }
            if (DraviVia.My.MyProject.Forms.frmMain.btSetTimeOffset.Enabled)
            {
                display += "  - Time Offset\r";
            }
            if (DraviVia.My.MyProject.Forms.frmMain.btSetDST.Enabled)
            {
                display += "  - Daylight Savings Time\r";
            }
            if (DraviVia.My.MyProject.Forms.frmMain.btSetTimeServers.Enabled)
            {
                display += "  - Time Servers\r";
            }
            if (DraviVia.My.MyProject.Forms.frmMain.btSetDataFormatting.Enabled)
            {
                display += "  - Output Formatting\r";
            }
            if (DraviVia.My.MyProject.Forms.frmMain.btSendGRData.Enabled)
            {
                display += "  - Station Routing Data\r";
            }
            // With no enabled buttons the caller gets the literal "none" rather than an empty
            // string.
            if (Operators.CompareString(display, "", false) == 0)
            {
                return "none";
            }
            return display;
        }

        /// <summary>
        /// Rnd returns at least 0 and less than 1, so the value is at least 1 and below 255; Hex
        /// rounds it to a whole number, giving two-digit uppercase text from "01" to "FF" once a
        /// single digit is padded.
        /// </summary>
        public static string rndHexNumber()
        {
            string hexNumber = Conversion.Hex((VBMath.Rnd() * 254f) + 1f);
            if (hexNumber.Length == 1)
            {
                return ("0" + hexNumber);
            }
            return hexNumber;
        }

        /// <summary>
        /// Appends the SIP keywords in a fixed order without clearing the list first, so a second
        /// call duplicates every entry; getRealStatus depends on this order because it stops at the
        /// first listed keyword it finds.
        /// </summary>
        public static void populateEventList()
        {
            statusEvents item = new statusEvents {
                searchFor = "INVITE",
                display = "Invite"
            };
            eventList.Add(item);
            item = new statusEvents {
                searchFor = "603 Declined",
                display = "Declined"
            };
            eventList.Add(item);
            item = new statusEvents {
                searchFor = "ACK",
                display = "Acknowledge"
            };
            eventList.Add(item);
            item = new statusEvents {
                searchFor = "480 Temporarily unavailable",
                display = "Unavailable"
            };
            eventList.Add(item);
            item = new statusEvents {
                searchFor = "401 Unauthorized",
                display = "Unathorized"
            };
            eventList.Add(item);
            item = new statusEvents {
                searchFor = "407 Proxy Authentication required",
                display = "Authenticate"
            };
            eventList.Add(item);
            item = new statusEvents {
                searchFor = "181 Call is being forwarded",
                display = "Forwarded"
            };
            eventList.Add(item);
            item = new statusEvents {
                searchFor = "182 Queued",
                display = "Queued"
            };
            eventList.Add(item);
            item = new statusEvents {
                searchFor = "183 Session Progress",
                display = "In Progress"
            };
            eventList.Add(item);
            item = new statusEvents {
                searchFor = "200 OK",
                display = "OK"
            };
            eventList.Add(item);
            item = new statusEvents {
                searchFor = "202 Accepted",
                display = "Accepted"
            };
            eventList.Add(item);
            item = new statusEvents {
                searchFor = "487 Request Terminated",
                display = "Terminated"
            };
            eventList.Add(item);
            item = new statusEvents {
                searchFor = "487 Request Cancelled",
                display = "Cancelled"
            };
            eventList.Add(item);
            item = new statusEvents {
                searchFor = "BYE",
                display = "Bye"
            };
            eventList.Add(item);
            item = new statusEvents {
                searchFor = "CANCEL",
                display = "Cancel"
            };
            eventList.Add(item);
            item = new statusEvents {
                searchFor = "100 Trying",
                display = "Trying"
            };
            eventList.Add(item);
            item = new statusEvents {
                searchFor = "180 Ringing",
                display = "Ringing"
            };
            eventList.Add(item);
            item = new statusEvents {
                searchFor = "OPTIONS",
                display = "Options"
            };
            eventList.Add(item);
            item = new statusEvents {
                searchFor = "NOTIFY",
                display = "Notify"
            };
            eventList.Add(item);
            item = new statusEvents {
                searchFor = "REGISTER",
                display = "Register"
            };
            eventList.Add(item);
            item = new statusEvents {
                searchFor = "SUBSCRIBE",
                display = "Subscribe"
            };
            eventList.Add(item);
        }

        /// <summary>
        /// Maps raw SIP text to a display label padded to at least 14 characters, or "Unknown" when
        /// no keyword is found before unknownPoint.
        /// </summary>
        public static string getRealStatus(string rawStatus)
        {
            int smallestIndex = 0x3e8;
            int m = 0;
            string real = "Unknown";
            using (List<statusEvents>.Enumerator enumerator = eventList.GetEnumerator())
            {
                while (enumerator.MoveNext())
                {
                    statusEvents current = enumerator.Current;
                    m = rawStatus.Contains(current.searchFor) ? rawStatus.IndexOf(current.searchFor) : -1;
                    if (m >= 0)
                    {
                        // The winner is the first keyword in list order that occurs before
                        // unknownPoint, not the one earliest in the text: with unknownPoint 100,
                        // "ACK" at 40 and "INVITE" at 60, the result is "Invite". Hits at or
                        // beyond unknownPoint are skipped.
                        if (m < unknownPoint)
                        {
                            real = current.display;
                            smallestIndex = m;
                            break;
                        }
                        continue;
                    }
                }
            }
            if (smallestIndex > unknownPoint)
            {
                real = "Unknown";
            }
            if (smallestIndex < 0)
            {
                real = "Unknown";
            }
            // Short labels are padded with trailing spaces to 14 characters for column alignment,
            // e.g. "Ringing" gains 7; longer labels are left as they are.
            while (real.Length < 14)
            {
                real += " ";
            }
            return real;
        }

        /// <summary>
        /// Returns the text of myData starting from the earliest SIP keyword found, so leading
        /// framing is dropped before display.
        /// </summary>
        public static string getRawCallData(string myData)
        {
            string rawData;
            try
            {
                int smallestIndex = 0x3e8;
                int m = 0;
                using (List<statusEvents>.Enumerator enumerator = eventList.GetEnumerator())
                {
                    while (enumerator.MoveNext())
                    {
                        statusEvents current = enumerator.Current;
                        m = myData.Contains(current.searchFor) ? myData.IndexOf(current.searchFor) : -1;
                        if (m >= 0)
                        {
                            // Unlike getRealStatus this scans every keyword without stopping and
                            // keeps the true minimum position.
                            if (m < smallestIndex)
                            {
                                smallestIndex = m;
                            }
                            continue;
                        }
                    }
                }
                // With no keyword found, or the earliest one beyond unknownPoint, the text is cut
                // at the fixed offset 33 instead.
                if ((smallestIndex == 0x3e8) | (smallestIndex > unknownPoint))
                {
                    rawData = myData.Substring(0x21, checked((myData.Length - 1) - 0x21));
                }
                else
                {
                    // The length argument stops one character short of the end, so the final
                    // character is always dropped: for a 100-character string with a keyword at
                    // 40, characters 40 through 98 are returned.
                    rawData = myData.Substring(smallestIndex, checked((myData.Length - 1) - smallestIndex));
                }
            }
            catch (Exception ex)
            {
                // Input too short for the chosen start, such as fewer than 34 characters on the
                // fallback path, ends here: the exception is shown in a message box and "" is
                // returned.
                ProjectData.SetProjectError(ex);
                Interaction.MsgBox("Getting of raw data exception: " + ex.ToString(), MsgBoxStyle.OkOnly, null);
                rawData = "";
                ProjectData.ClearProjectError();
            }
            return rawData;
        }

        /// <summary>
        /// Searches simFilterData rows 0 through serials inclusive and returns the first cell
        /// containing phoneId's text, or "Unknown Phone".
        /// </summary>
        public static string findPhone(object phoneId)
        {
            int serials = DraviVia.Mod1.serials;
            int i = 0;
            while (i <= serials)
            {
                int index = 1;
                // Only columns 1 to 50 are searched; column 0 of each row is never examined.
                do
                {
                    // This is a substring test, so an id of "12" also matches a cell holding
                    // "112".
                    if (simFilterData[i, index].Contains(Conversions.ToString(phoneId)))
                    {
                        return simFilterData[i, index];
                    }
                    checked { index++; }
                }
                while (index <= 50);
                checked { i++; }
            }
            return "Unknown Phone";
        }

        /// <summary>
        /// Detects another running copy of this executable by process name; only an instance
        /// started after another copy returns true, so the oldest instance keeps running normally.
        /// </summary>
        public static bool AlreadyRunning()
        {
            Process currentProcess = Process.GetCurrentProcess();
            string processName = currentProcess.ProcessName;
            Process[] processesByName = Process.GetProcessesByName(processName);
            if (processesByName.Length == 1)
            {
                return false;
            }
            int lastIndex = checked(processesByName.Length - 1);
            int index = 0;
            while (index <= lastIndex)
            {
                // The current process appears in the list too, but its start time is equal rather
                // than earlier, so it never counts as another instance.
                if (DateTime.Compare(processesByName[index].StartTime, currentProcess.StartTime) < 0)
                {
                    return true;
                }
                checked { index++; }
            }
            return false;
        }

        /// <summary>
        /// Encodes a UTC offset as a count of quarter hours with 0x80 marking a negative offset,
        /// returned as hex: -5 h 30 m gives 5*4 + 2 = 22, plus 128 = 150, which becomes "96".
        /// </summary>
        public static string getTimeOffset(int hrs, int mins)
        {
            int overallQuarter = 0;
            bool lateOrEarly;
            byte quarterByte = 0;
            // The sign comes from hrs alone, so with hrs of 0 the result is always a positive
            // offset.
            if (hrs < 0)
            {
                hrs = checked(hrs * -1);
                lateOrEarly = true;
            }
            else
            {
                lateOrEarly = false;
            }
            overallQuarter = checked(overallQuarter + (hrs * 4));
            // Minute values other than 0, 15, 30 and 45 add nothing to the count.
            switch (mins)
            {
                case 0:
                    break;

                case 15:
                    overallQuarter = checked(overallQuarter + 1);
                    break;

                case 0x1e:
                    overallQuarter = checked(overallQuarter + 2);
                    break;

                case 0x2d:
                    overallQuarter = checked(overallQuarter + 3);
                    break;
            }
            if (lateOrEarly)
            {
                overallQuarter = checked(overallQuarter + 0x80);
            }
            // Throws OverflowException if the total exceeds 255, which a negative offset reaches
            // from 32 hours upward.
            quarterByte = Conversions.ToByte(overallQuarter);
            // The byte is first turned into decimal text, and Hex converts that text back to a
            // number before formatting, so 150 yields "96"; results below 16 come out as one
            // digit, e.g. +1 h gives "4".
            return Conversion.Hex(Convert.ToString(quarterByte));
        }

        /// <summary>
        /// Packs the start and end month, day and position of daylight saving into six bytes and
        /// concatenates their hex digits without padding, e.g. 3,2,1,11,1,1 gives "321B11"; any
        /// value outside 0 to 255 throws OverflowException.
        /// </summary>
        public static string getDLST(short sMonth, short sDay, short sPos, short eMonth, short eDay, short ePos)
        {
            byte[] buffer;
            (buffer = new byte[5 + 1])[0] = Conversions.ToByte(sMonth);
            buffer[1] = Conversions.ToByte(sDay);
            buffer[2] = Conversions.ToByte(sPos);
            buffer[3] = Conversions.ToByte(eMonth);
            buffer[4] = Conversions.ToByte(eDay);
            buffer[5] = Conversions.ToByte(ePos);
            string hexString = "";
            int i = 0;
            do
            {
                hexString = hexString + Conversion.Hex(buffer[i]);
                checked { i++; }
            }
            while (i <= 5);
            return hexString;
        }

        /// <summary>
        /// Returns true when ThisUnitsFirmwareVersion equals any entry in cutting_edge_versions,
        /// compared late-bound as objects; an empty array gives false.
        /// </summary>
        public static bool IsCuttingEdge()
        {
            bool found = false;
            int[] cutting_edge_versions = DraviVia.Mod1.cutting_edge_versions;
            for (int i = 0; i < cutting_edge_versions.Length; i = checked(i + 1))
            {
                int version = cutting_edge_versions[i];
                if (Operators.ConditionalCompareObjectEqual(ThisUnitsFirmwareVersion, version, false))
                {
                    found = true;
                }
            }
            return found;
        }

        /// <summary>
        /// Resets RTP_LENGTHS to the seven packet lengths that count as RTP, each with a zero
        /// tally; this must run before AddRTPPackets or IsRTP can give useful results.
        /// </summary>
        public static void PopulateRTPLengths()
        {
            RTP_LENGTHS.Clear();
            RTP_LENGTHS.Add(0x5f, 0);
            RTP_LENGTHS.Add(0xeb, 0);
            RTP_LENGTHS.Add(0xed, 0);
            RTP_LENGTHS.Add(0xef, 0);
            RTP_LENGTHS.Add(0xf1, 0);
            RTP_LENGTHS.Add(0xf3, 0);
            RTP_LENGTHS.Add(0xf7, 0);
        }

        /// <summary>
        /// Adds one to the tally for this length; a length that is not a key throws
        /// KeyNotFoundException, and a tally past 32767 makes ToShort throw.
        /// </summary>
        public static void AddRTPPackets(short rtp_len)
        {
            RTP_LENGTHS[rtp_len] = Conversions.ToShort((int)(RTP_LENGTHS[rtp_len] + 1));
        }

        public static string PrintRTPs()
        {
            string bld = "";
            Dictionary<short, short>.KeyCollection.Enumerator enumerator = RTP_LENGTHS.Keys.GetEnumerator();
            while (enumerator.MoveNext())
            {
                short key = enumerator.Current;
                // Each key is printed minus 21, e.g. key 95 prints as "Len: 74", followed by its
                // tally, one line per key.
                bld = bld + "Len: " + checked(key - 0x15).ToString() + " => " + RTP_LENGTHS[key].ToString() + Environment.NewLine;
            }
            return bld;
        }

        /// <summary>
        /// Classifies a packet as RTP purely by its total byte count matching one of the keys; with
        /// an empty dictionary every packet returns false.
        /// </summary>
        public static bool IsRTP(byte[] this_packet_bytes)
        {
            Dictionary<short, short>.KeyCollection.Enumerator enumerator = RTP_LENGTHS.Keys.GetEnumerator();
            while (enumerator.MoveNext())
            {
                short rtp_len_key = enumerator.Current;
                if (rtp_len_key == this_packet_bytes.Length)
                {
                    return true;
                }
            }
            return false;
        }

        /// <summary>
        /// Issues a request to the given URI with a 2000 ms timeout and reports true if any
        /// response comes back; a malformed URI throws from Create, outside the try block.
        /// </summary>
        public static bool ServerUp(string server)
        {
            bool isUp;
            WebRequest request = WebRequest.Create(server);
            request.Timeout = 0x7d0;
            try
            {
                // The response is closed straight away because only reachability matters; a
                // WebException, which includes HTTP error statuses, counts as down.
                request.GetResponse().Close();
                isUp = true;
            }
            catch (WebException ex)
            {
                ProjectData.SetProjectError(ex);
                isUp = false;
                ProjectData.ClearProjectError();
            }
            return isUp;
        }

        /// <summary>
        /// Keeps only the characters that parse as integers, so "v1.2.3" becomes "123"; the exact
        /// text "n/a" passes through unchanged.
        /// </summary>
        public static string OnlyDigitsRemain(string str)
        {
            if (Operators.CompareString(str, "n/a", false) == 0)
            {
                return "n/a";
            }
            string ret = "";
            foreach (char ch in str.ToArray())
            {
                int curr;
                if (int.TryParse(ch.ToString(), out curr))
                {
                    ret = ret + curr.ToString();
                }
            }
            return ret;
        }

        /// <summary>
        /// Two regex matches are the same record when both have a non-empty group 1 and groups 1 to
        /// 3 agree exactly.
        /// </summary>
        public static bool DetailedCheck(Match m1, Match m2)
        {
            if (string.IsNullOrEmpty(m1.Groups[1].Value))
            {
                return false;
            }
            if (string.IsNullOrEmpty(m2.Groups[1].Value))
            {
                return false;
            }
            // The non-short-circuit & evaluates every comparison; the result is the same as with
            // &&.
            return ((Operators.CompareString(m1.Groups[1].Value, m2.Groups[1].Value, false) == 0) & (Operators.CompareString(m1.Groups[2].Value, m2.Groups[2].Value, false) == 0)) & (Operators.CompareString(m1.Groups[3].Value, m2.Groups[3].Value, false) == 0);
        }

        /// <summary>
        /// Same rule as DetailedCheck but requires groups 1 through 9 to agree.
        /// </summary>
        public static bool RegCallMatchCheck(Match m1, Match m2)
        {
            if (string.IsNullOrEmpty(m1.Groups[1].Value))
            {
                return false;
            }
            if (string.IsNullOrEmpty(m2.Groups[1].Value))
            {
                return false;
            }
            return ((((((((Operators.CompareString(m1.Groups[1].Value, m2.Groups[1].Value, false) == 0) & (Operators.CompareString(m1.Groups[2].Value, m2.Groups[2].Value, false) == 0)) & (Operators.CompareString(m1.Groups[3].Value, m2.Groups[3].Value, false) == 0)) & (Operators.CompareString(m1.Groups[4].Value, m2.Groups[4].Value, false) == 0)) & (Operators.CompareString(m1.Groups[5].Value, m2.Groups[5].Value, false) == 0)) & (Operators.CompareString(m1.Groups[6].Value, m2.Groups[6].Value, false) == 0)) & (Operators.CompareString(m1.Groups[7].Value, m2.Groups[7].Value, false) == 0)) & (Operators.CompareString(m1.Groups[8].Value, m2.Groups[8].Value, false) == 0)) & (Operators.CompareString(m1.Groups[9].Value, m2.Groups[9].Value, false) == 0);
        }

        /// <summary>
        /// Compares groups 1 to 7, 9 and 13, with group 1 checked twice; matches that differ only
        /// in groups 8 or 10 to 12 still count as equal.
        /// </summary>
        public static bool CallAccountingMatchCheck(Match m1, Match m2)
        {
            if (string.IsNullOrEmpty(m1.Groups[1].Value))
            {
                return false;
            }
            if (string.IsNullOrEmpty(m2.Groups[1].Value))
            {
                return false;
            }
            return (((((((((Operators.CompareString(m1.Groups[1].Value, m2.Groups[1].Value, false) == 0) & (Operators.CompareString(m1.Groups[1].Value, m2.Groups[1].Value, false) == 0)) & (Operators.CompareString(m1.Groups[2].Value, m2.Groups[2].Value, false) == 0)) & (Operators.CompareString(m1.Groups[3].Value, m2.Groups[3].Value, false) == 0)) & (Operators.CompareString(m1.Groups[4].Value, m2.Groups[4].Value, false) == 0)) & (Operators.CompareString(m1.Groups[5].Value, m2.Groups[5].Value, false) == 0)) & (Operators.CompareString(m1.Groups[6].Value, m2.Groups[6].Value, false) == 0)) & (Operators.CompareString(m1.Groups[7].Value, m2.Groups[7].Value, false) == 0)) & (Operators.CompareString(m1.Groups[9].Value, m2.Groups[9].Value, false) == 0)) & (Operators.CompareString(m1.Groups[13].Value, m2.Groups[13].Value, false) == 0);
        }

        public struct callEventData
        {
            public string callID;
            public string myEvent;
            public string fromWho;
            public string toWho;
            public string fromMac;
            public string toMac;
            public string type;
            public string myTime;
            public string raw;
            public string header;
            public string captureType;
        }

        public struct groupRoutingData
        {
            public string stationName;
            public string comIP;
            public string phoneMAC;
            public string phoneID;
        }

        /// <summary>
        /// Entry of lmData; LocationManagerContains and LocationManagerIndexOf look entries up by
        /// exact name.
        /// </summary>
        public struct locationMangerData
        {
            public string name;
            public string ip;
            public int port;
        }

        public struct portTesting
        {
            public bool p364;
            public bool p393;
            public bool p427;
        }

        public struct saveLoadFields
        {
            public string name;
            public string detailed;
            public int address;
            public int length;
            public string old;
            public string now;
            public string sent;
            public string received;
        }

        /// <summary>
        /// Entry of eventList: searchFor is the text looked for in a SIP message, and display is
        /// the label shown when it is found.
        /// </summary>
        public struct statusEvents
        {
            public string searchFor;
            public string display;
        }

        public struct timeZones
        {
            public int offsetHrs;
            public int offsetMins;
            public string name;
        }
    }
}
