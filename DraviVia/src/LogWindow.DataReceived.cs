/*
 * Handles one received UDP message for the log window. It reads the sender's text, ASCII text and
 * two byte arrays by late-bound property names, then picks a path from the first two characters.
 * "~V" replies are the main path: they feed optional raw capture, SIP phone and call tracking
 * while the SIM or call filter is on, validation and loading of a full unit settings reply into
 * Mod1.slData and the form, and the echo check of a single setting write. "^^" messages carry call
 * records and boot text, "~P" adds a discovered port and "~T" marks a port test by packet length;
 * any other prefix is ignored. Nearly all state lives in shared Mod1 fields (settingThis,
 * xLoadReady, the filter flags), so whatever sends a request must set them before the reply
 * arrives.
 */
using System;
using System.Diagnostics;
using System.Linq;
using System.Text;
using System.Windows.Forms;
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;

namespace DraviVia;

public partial class LogWindow : Form
{
	/// <summary>
	/// The sender must expose receivedMessage, receivedMessageAscii, receviedMessageBytes and
	/// receviedMessageBytesOnly with exactly these spellings, because they are fetched by name at
	/// run time. A missing property throws before any catch block here. On the "~V" path the sender
	/// is also cast to UdpReceiverClass, so a sender of another type fails there.
	/// </summary>
	private void DataReceivedEventHandler(object sender)
	{
		// Both message strings are cut at fixed positions throughout: the first 21 characters are
		// handled as a header and the payload starts at index 21.
		string message = Conversions.ToString(NewLateBinding.LateGet(sender, null, "receivedMessage", new object[0], null, null, null));
		string asciiMessage = Conversions.ToString(NewLateBinding.LateGet(sender, null, "receivedMessageAscii", new object[0], null, null, null));
		// messageBytes is read at fixed offsets: 14 to 19 for the box serial, 21 to 32 for MAC
		// addresses, 36 to 40 for the clock, and slData addresses for settings. bytesOnly is the
		// array that is stored in captures and compared for dump and routing echoes.
		byte[] messageBytes = (byte[])NewLateBinding.LateGet(sender, null, "receviedMessageBytes", new object[0], null, null, null);
		byte[] bytesOnly = (byte[])NewLateBinding.LateGet(sender, null, "receviedMessageBytesOnly", new object[0], null, null, null);
		// In debugging mode every message, whatever its prefix, is only captured and counted.
		// Nothing is parsed, and the early return also skips the grid output and the time label.
		if (Mod1.debugging)
		{
			// rawALL, rawAllTime and rawTimeStamps are parallel lists, so entries at the same
			// index describe one packet. Appending all three inside one lock keeps them aligned.
			lock (captureLock)
			{
				Mod1.rawALL.Add(bytesOnly);
				// The elapsed milliseconds are narrowed to int in a checked context. A stopwatch
				// running past int.MaxValue milliseconds, about 24.8 days, throws
				// OverflowException, and nothing on this path catches it.
				Mod1.rawAllTime.Add(checked((int)Mod1.msStopWatch.ElapsedMilliseconds));
				Mod1.rawTimeStamps.Add(Mod1.getEpocSeconds());
				SetCounts();
			}
			return;
		}
		// These locals keep the value "n/a" on any path that does not fill them. serialNumber and
		// payload also feed the grid line written at the end of the method.
		string address = "n/a";
		string serialNumber = "n/a";
		string headerTail = "n/a";
		string headerUnit = "n/a";
		string payload = "n/a";
		// Set only in the branch for unrecognised prefixes, so that no grid line is written for
		// them.
		bool noGridOutput = false;
		// A message shorter than two characters uses its whole text as the prefix, so it matches
		// none of the prefix tests and ends in the ignored branch.
		string messagePrefix = ((message.Length >= 2) ? message.Substring(0, 2) : message);
		if (Operators.CompareString(messagePrefix, "~V", TextCompare: false) == 0)
		{
			// In a 23-byte packet whose byte 20 is 68, byte 21 is passed to RecDCommand as the
			// command and byte 22 as the value. Parsing then goes on through the rest of the "~V"
			// path.
			if (bytesOnly.Length == 23)
			{
				byte commandByte = messageBytes[21];
				byte valueByte = messageBytes[22];
				if (messageBytes[20] == 68)
				{
					RecDCommand(commandByte, valueByte);
				}
			}
			// The receiver that produced this reply becomes Mod1.activeReceiver for later sends.
			UdpReceiverClass activeReceiver = (UdpReceiverClass)sender;
			Mod1.activeReceiver = activeReceiver;
			// During a port search, the first reply from a receiver bound to port 3520 or 6699
			// sets searchingForPort to that port number as text. Replies arriving on other ports
			// leave the search running.
			if (Operators.CompareString(Mod1.searchingForPort, "searching", TextCompare: false) == 0)
			{
				if (activeReceiver.boundPort == Conversions.ToDouble("3520"))
				{
					Mod1.searchingForPort = "3520";
				}
				else if (activeReceiver.boundPort == Conversions.ToDouble("6699"))
				{
					Mod1.searchingForPort = "6699";
				}
			}
			// GetLogs is a one-shot request: the next reply goes to SendToErrorLogs, the flag is
			// cleared, and nothing else in this packet is parsed.
			if (Operators.ConditionalCompareObjectEqual(Mod1.GetLogs, true, TextCompare: false))
			{
				SendToErrorLogs(bytesOnly);
				Mod1.GetLogs = false;
				return;
			}
			// Unlike GetLogs, GetLog is not cleared here. Every "~V" reply keeps going to
			// SendToErrorLogsText until other code resets the flag.
			if (Operators.ConditionalCompareObjectEqual(Mod1.GetLog, true, TextCompare: false))
			{
				SendToErrorLogsText(bytesOnly);
				return;
			}
			// Raw SIP capture appends the packet to the three parallel lists. When Mod1.IsRTP
			// accepts the packet, it is also counted and its length is passed on; the checked
			// short cast throws for packets longer than 32767 bytes.
			if (Mod1.rawSIPCapturing)
			{
				lock (captureLock)
				{
					Mod1.rawALL.Add(bytesOnly);
					Mod1.rawAllTime.Add(checked((int)Mod1.msStopWatch.ElapsedMilliseconds));
					Mod1.rawTimeStamps.Add(Mod1.getEpocSeconds());
					if (Mod1.IsRTP(bytesOnly))
					{
						Mod1.RTP_Packets++;
						Mod1.AddRTPPackets(checked((short)bytesOnly.Length));
					}
				}
			}
			// Any "~V" reply marks the connection as alive, even before its length is checked.
			Mod1.overallConnected = true;
			// A reply no longer than 20 characters cannot hold the 21-character header.
			// rebootError is called and parsing stops, which also skips the grid line and the time
			// label.
			if (message.Length < 21)
			{
				rebootError();
				return;
			}
			// A reply with a full header ends any pending reboot that was started for a bad boot.
			Mod1.rebootingFromBadBoot = false;
			Mod1.rebootingFromBadBoot = false;
			try
			{
				// Within the header, characters 14 to 19 (headerTail) and 5 to 10 (headerUnit) are
				// kept. Further down, they are compared with payload characters 0 to 5 and 7 to 12
				// to recognise a full settings reply.
				string header = message.Substring(0, 21);
				// The payload length comes from message but the text is cut from asciiMessage. If
				// the two strings differ in length, Substring throws and the header error box
				// appears.
				payload = asciiMessage.Substring(21, message.Length - 21);
				headerTail = header.Substring(14, 6);
				headerUnit = header.Substring(5, 6);
				// A unit field containing the character ÿ makes the code reset the unit number and
				// pause 500 ms. Parsing of this packet then continues.
				if (headerUnit.Contains("ÿ"))
				{
					ResetUnitNumber();
					Mod1.waitFor(500);
				}
				// Builds the box serial from header bytes 14 to 19 as two-digit upper-case hex in
				// groups of 1, 3, 1 and 1 bytes. For bytes 0A 12 34 56 07 FF the result is
				// "0A-123456-07-FF".
				serialNumber = "";
				string hexByte = "";
				hexByte += Conversion.Hex(messageBytes[14]);
				if (hexByte.Length == 1)
				{
					hexByte = "0" + hexByte;
				}
				serialNumber += hexByte;
				serialNumber += "-";
				int serialIndex = 15;
				// Appends bytes 15, 16 and 17 without separators, forming the second group.
				do
				{
					hexByte = Conversion.Hex(messageBytes[serialIndex]);
					if (hexByte.Length == 1)
					{
						hexByte = "0" + hexByte;
					}
					serialNumber += hexByte;
					serialIndex++;
				}
				while (serialIndex <= 17);
				serialNumber += "-";
				serialIndex = 18;
				// Appends byte 18, a dash, then byte 19, which completes the last two groups.
				do
				{
					hexByte = Conversion.Hex(messageBytes[serialIndex]);
					if (hexByte.Length == 1)
					{
						hexByte = "0" + hexByte;
					}
					serialNumber += hexByte;
					if (serialIndex == 18)
					{
						serialNumber += "-";
					}
					serialIndex++;
				}
				while (serialIndex <= 19);
			}
			catch (Exception ex)
			{
				// A header failure is reported but does not stop the method. serialNumber,
				// headerTail and payload may be left partly built and are still used by the
				// sections below.
				Interaction.MsgBox("Header error: " + ex.ToString());
			}
			// The filter section works only on a non-empty payload, and only while the SIM filter
			// or the call filter is on. Any exception inside it ends the section with a "Filter
			// error" box, but the settings section after it still runs.
			try
			{
				string phoneMac = "";
				if (payload.Length > 0)
				{
					// SIM filter: each "~V" reply is checked for a SIP OPTIONS request, which is
					// used to link a phone MAC to its address text and to the box serial that
					// reported it.
					if (Mod1.simFilterActive)
					{
						// The packet bytes are fetched by name again. Bytes 21 to 26 and 27 to 32
						// are formatted as dash-separated two-digit hex, for example
						// 00-1A-2B-3C-4D-5E.
						byte[] filterBytes = (byte[])NewLateBinding.LateGet(sender, null, "receviedMessageBytes", new object[0], null, null, null);
						string sourceMac = "";
						byte currentByte = 0;
						string hexByte = "";
						// Bytes 21 to 26 become sourceMac. Only the last byte is written without a
						// trailing dash.
						for (int i = 21; i <= 26; i++)
						{
							currentByte = filterBytes[i];
							hexByte = Conversion.Hex(currentByte);
							if (hexByte.Length == 1)
							{
								hexByte = "0" + hexByte;
							}
							if (i < 26)
							{
								sourceMac = sourceMac + hexByte + "-";
							}
							else
							{
								sourceMac += hexByte;
							}
						}
						string destinationMac = "";
						// Bytes 27 to 32 become destinationMac in the same format.
						for (int i = 27; i <= 32; i++)
						{
							currentByte = filterBytes[i];
							hexByte = Conversion.Hex(currentByte);
							if (hexByte.Length == 1)
							{
								hexByte = "0" + hexByte;
							}
							if (i < 32)
							{
								destinationMac = destinationMac + hexByte + "-";
							}
							else
							{
								destinationMac += hexByte;
							}
						}
						// If sourceMac equals the old value stored in slData[10] or slData[31],
						// the destination is taken as the phone. Otherwise the source is taken as
						// the phone, including when neither MAC matches a stored value.
						if (Operators.CompareString(sourceMac, Mod1.slData[10].old, TextCompare: false) == 0 | Operators.CompareString(sourceMac, Mod1.slData[31].old, TextCompare: false) == 0)
						{
							phoneMac = destinationMac;
						}
						else
						{
							phoneMac = sourceMac;
						}
						// Only OPTIONS requests update the phone and box lists in this filter.
						// Other SIP traffic can still reach the call filter below.
						if (payload.Contains("OPTIONS sip"))
						{
							// If the phone sent the request, its address is read from the To
							// header. If the phone received it, the address comes from the From
							// header. Otherwise a compact f: header is tried.
							if (Operators.CompareString(sourceMac, phoneMac, TextCompare: false) == 0)
							{
								if (payload.Contains("To:"))
								{
									try
									{
										// For "To: <sip: 201@host>", the name starts 6 characters
										// after "<sip: " and ends at the first "@", giving "201".
										// With no "@", the first ">" ends the name instead, and
										// any leftover "sip:" text is removed.
										string toHeader = payload.Substring(payload.IndexOf("To:"), payload.Length - payload.IndexOf("To:"));
										int nameStart = toHeader.IndexOf("<sip: ") + 6;
										int nameEnd = toHeader.IndexOf("@");
										if (nameEnd == -1)
										{
											nameEnd = toHeader.IndexOf(">");
										}
										// When neither "@" nor ">" is found, address is set back
										// to "n/a".
										if (nameEnd != -1)
										{
											address = toHeader.Substring(nameStart, nameEnd - nameStart);
											address = address.Replace("sip:", "");
										}
										else
										{
											address = "n/a";
										}
									}
									catch (Exception)
									{
										// A parse failure puts the whole payload in the grid under
										// code 000, and address keeps its earlier value.
										SetGridViewText("000", "Error 002: " + payload);
									}
								}
								else if (payload.Contains("t: <sip:"))
								{
									try
									{
										// Compact form: the text after "t: <sip: " (9 characters)
										// up to the first ">" becomes the address.
										string toHeader = payload.Substring(payload.IndexOf("t: <sip:"), payload.Length - payload.IndexOf("t: <sip:"));
										int nameStart = toHeader.IndexOf("t: <sip: ") + 9;
										int nameEnd = toHeader.IndexOf(">");
										address = toHeader.Substring(nameStart, nameEnd - nameStart);
									}
									catch (Exception)
									{
										SetGridViewText("000", "Error 002: " + payload);
									}
								}
							}
							else if (Operators.CompareString(destinationMac, phoneMac, TextCompare: false) == 0)
							{
								if (payload.Contains("From:"))
								{
									try
									{
										// A quoted display name, as in From: "Front Desk"
										// <sip:...>, is tried first; the address becomes the text
										// between the quotes.
										if (payload.Contains("From: \""))
										{
											string fromHeader = payload.Substring(payload.IndexOf("From:"), payload.Length - payload.IndexOf("From:"));
											int nameStart = fromHeader.IndexOf("From: \"") + 7;
											address = fromHeader.Substring(nameStart, fromHeader.Length - nameStart);
											int nameEnd = address.IndexOf('"');
											address = address.Substring(0, nameEnd);
										}
										else if (payload.Contains("From: <sip:"))
										{
											// Without a display name, the user part between "From:
											// <sip:" (11 characters) and the next "@" is used.
											string fromHeader = payload.Substring(payload.IndexOf("From:"), payload.Length - payload.IndexOf("From:"));
											int nameStart = fromHeader.IndexOf("From: <sip:") + 11;
											address = fromHeader.Substring(nameStart, fromHeader.Length - nameStart);
											int nameEnd = address.IndexOf("@");
											address = address.Substring(0, nameEnd);
										}
										else
										{
											// A From header in neither form is reported under code
											// 001, and address keeps "n/a".
											SetGridViewText("001", "Error 001: " + payload);
										}
									}
									catch (Exception)
									{
										SetGridViewText("001", "Error 001: " + payload);
									}
								}
							}
							else if (payload.Contains("f: "))
							{
								try
								{
									if (payload.Contains("f: <sip: "))
									{
										// The compact From form takes the text after "f: <sip: "
										// up to the first ">".
										string fromHeader = payload.Substring(payload.IndexOf("f: <sip: "), payload.Length - payload.IndexOf("f: <sip: "));
										int nameStart = fromHeader.IndexOf("f: <sip: ") + 9;
										address = fromHeader.Substring(nameStart, fromHeader.Length - nameStart);
										int nameEnd = address.IndexOf(">");
										address = address.Substring(0, nameEnd);
									}
									else
									{
										SetGridViewText("001", "Error 001: " + payload);
									}
								}
								catch (Exception)
								{
									SetGridViewText("001", "Error 001: " + payload);
								}
							}
							else
							{
								// Neither MAC matched the phone and there is no compact From
								// header. The grid gets error 002, and the entry below uses
								// address "n/a".
								SetGridViewText("002", "Error 002: Phone MAC Not found");
							}
							// An entry is the phone MAC, two spaces and the address, for example
							// "00-1A-2B-3C-4D-5E  201". Later lookups compare this exact string.
							string phoneEntry = phoneMac + "  " + address;
							bool phoneListed = false;
							int phoneIndex = 0;
							// foundPhones is scanned at indices 0 to 200, so it must hold at least
							// 201 non-null strings. A substring match on the MAC counts as already
							// listed.
							do
							{
								if (Mod1.foundPhones[phoneIndex].Contains(phoneMac))
								{
									phoneListed = true;
								}
								phoneIndex++;
							}
							while (phoneIndex <= 200);
							bool phoneInGroups = false;
							if (!phoneListed)
							{
								// A phone already assigned in any of the 20 grData groups is not
								// added to the found list. This scan calls Contains on every
								// phoneMAC, so none of those 20 values may be null here.
								int groupIndex = 0;
								do
								{
									if (Mod1.grData[groupIndex].phoneMAC.Contains(phoneMac) & (Operators.CompareString(Mod1.grData[groupIndex].phoneMAC, "", TextCompare: false) != 0))
									{
										phoneInGroups = true;
										break;
									}
									groupIndex++;
								}
								while (groupIndex <= 19);
								// A new phone goes into slot Mod1.phones while that count is at
								// most 200, and the phone list control is refreshed.
								if (!phoneInGroups && Mod1.phones <= 200)
								{
									Mod1.foundPhones[Mod1.phones] = phoneEntry;
									Mod1.phones++;
									SetPhonesList();
								}
							}
							// simFilterData keeps one row per box serial. Column 0 holds the
							// serial and columns 1 to 50 hold the phone entries seen from that
							// box; the very first entry creates row 0.
							if (Mod1.serials < 1)
							{
								Mod1.simFilterData[Mod1.serials, 0] = serialNumber;
								Mod1.simFilterData[Mod1.serials, 1] = phoneEntry;
								Mod1.serials++;
							}
							else
							{
								bool serialFound = false;
								int serialRow = 0;
								int lastSerial = Mod1.serials - 1;
								// Looks for the row whose column 0 equals this packet's serial,
								// checking rows 0 to serials - 1.
								for (int row = 0; row <= lastSerial; row++)
								{
									if (Operators.CompareString(Mod1.simFilterData[row, 0], serialNumber, TextCompare: false) == 0)
									{
										serialFound = true;
										serialRow = row;
										break;
									}
								}
								if (!serialFound)
								{
									// An unseen serial gets a new row only while fewer than four
									// rows exist. A fifth box shows a message box for every such
									// packet and is never stored.
									if (Mod1.serials < 4)
									{
										Mod1.simFilterData[Mod1.serials, 0] = serialNumber;
										Mod1.simFilterData[Mod1.serials, 1] = phoneEntry;
										Mod1.serials++;
									}
									else
									{
										Interaction.MsgBox("Only 4 Vertex boxes allowed.");
									}
								}
								else
								{
									// Columns 1 to 50 are searched for this exact entry, so each
									// phone entry is recorded only once per box.
									bool entryFound = false;
									int column = 1;
									do
									{
										if (Operators.CompareString(Mod1.simFilterData[serialRow, column], phoneEntry, TextCompare: false) == 0)
										{
											entryFound = true;
											break;
										}
										column++;
									}
									while (column <= 50);
									int freeColumn = 1;
									if (!entryFound)
									{
										// The scan does not stop early, so it keeps the
										// highest-numbered empty column among 1 to 50. If no
										// column is empty, freeColumn stays 1 and column 1 is
										// overwritten.
										int emptyColumn = 1;
										do
										{
											if (Operators.CompareString(Mod1.simFilterData[serialRow, emptyColumn], "", TextCompare: false) == 0)
											{
												freeColumn = emptyColumn;
											}
											emptyColumn++;
										}
										while (emptyColumn <= 50);
										Mod1.simFilterData[serialRow, freeColumn] = phoneEntry;
									}
								}
							}
						}
						// The SIM list is redrawn whenever at least one box is known, except while
						// the setup wizard is running.
						if (Mod1.serials > 0 && !Mod1.runningSetupWizard)
						{
							SetSimList();
						}
					}
					// Call tracking: while either filter is on, a payload with a long "Call-ID:"
					// header becomes one entry in Mod1.callEvents. Invite events set the call
					// parties, and later events with the same short call ID take their parties
					// from the Invite.
					if (payload.Contains("Call-ID:") & (Mod1.callFilterActive | Mod1.simFilterActive))
					{
						string sourceMac = "";
						string destinationMac = "";
						string rawPayload = payload;
						// callHeader keeps the first 33 payload characters for the event record. A
						// shorter payload throws here and ends the filter section with its error
						// box.
						string callHeader = payload.Substring(0, 33);
						// GetIndexOf returns an object that is converted to int. The three
						// searches cover the "To: ", "To:<" and "To:" forms and run over the whole
						// ASCII message, header included.
						int toSpaceIndex = Conversions.ToInteger(GetIndexOf("To: ", asciiMessage));
						int toBracketIndex = Conversions.ToInteger(GetIndexOf("To:<", asciiMessage));
						int toPlainIndex = Conversions.ToInteger(GetIndexOf("To:", asciiMessage));
						int toIndex = 0;
						// A match on "To: " or "To:<" is always also a match on "To:", so only the
						// first test can succeed. toIndex therefore leaves 0 only when "To:"
						// appears with neither a space nor "<" after it; otherwise the search
						// below starts at the beginning of the message.
						if (toSpaceIndex == -1 & toBracketIndex == -1)
						{
							toIndex = toPlainIndex;
						}
						else if (toBracketIndex == -1 & toPlainIndex == -1)
						{
							toIndex = toSpaceIndex;
						}
						else if (toSpaceIndex == -1 & toPlainIndex == -1)
						{
							toIndex = toBracketIndex;
						}
						if (toIndex == -1)
						{
							toIndex = 0;
						}
						string sipHeader = asciiMessage.Substring(toIndex, asciiMessage.Length - toIndex);
						// The name starts 6 characters after "<sip:", one past the colon. nameEnd
						// is found in afterSip and is then used as a length from nameStart. For
						// "To: <sip: 201@host>" this gives "201".
						int nameStart = sipHeader.IndexOf("<sip:") + 6;
						string afterSip = sipHeader.Substring(nameStart, sipHeader.Length - nameStart);
						int nameEnd = afterSip.IndexOf("@");
						if (nameEnd == -1)
						{
							nameEnd = afterSip.IndexOf(">");
						}
						if (nameEnd != -1)
						{
							address = sipHeader.Substring(nameStart, nameEnd);
						}
						else
						{
							address = "n/a";
						}
						// The Call-ID value starts 9 characters after "Call-ID: " and runs to the
						// end of the message, minus its last character.
						int callIdStart = asciiMessage.IndexOf("Call-ID: ") + 9;
						string callId = asciiMessage.Substring(callIdStart, asciiMessage.Length - 1 - callIdStart);
						// 99 means "not found". The short call ID is the four characters before
						// the first "@" or the first carriage return, whichever comes first. For
						// "a1b2c3d4@host\r", the "@" at index 8 gives "c3d4".
						int atPosition = 99;
						int returnPosition = 99;
						if (callId.IndexOf("@") != -1)
						{
							atPosition = callId.IndexOf("@");
						}
						else if (callId.IndexOf('"') != 0)
						{
							// With no "@", the position of a quote is used instead. With no quote
							// at all, IndexOf returns -1, which is not 0, so atPosition becomes -1
							// and the ID becomes "err". A quote at index 0 leaves 99, and the
							// carriage return decides.
							atPosition = callId.IndexOf('"');
						}
						else
						{
							atPosition = 99;
						}
						if (callId.IndexOf('\r') != -1)
						{
							returnPosition = callId.IndexOf('\r');
						}
						else
						{
							returnPosition = 99;
						}
						if (atPosition == 99 && returnPosition == 99)
						{
							// Neither an "@" nor a carriage return was found, so the ID is
							// recorded as "n/a".
							callId = "n/a";
						}
						else if (atPosition == -1)
						{
							callId = "err";
						}
						else if (atPosition < returnPosition)
						{
							callId = callId.Substring(atPosition - 4, 4);
						}
						else
						{
							callId = callId.Substring(returnPosition - 4, 4);
						}
						// The packet bytes are fetched again. The private-address test below reads
						// two bytes at addressOffset: 51 while all traffic is dumped, 38
						// otherwise.
						byte[] callBytes = (byte[])NewLateBinding.LateGet(sender, null, "receviedMessageBytes", new object[0], null, null, null);
						int addressOffset = 0;
						if (Mod1.dumpingAllTraffic)
						{
							addressOffset = 51;
						}
						else
						{
							addressOffset = 38;
						}
						// getRealStatus supplies a fixed-width status label. A label containing
						// invite, bye, cancel, trying or ringing (checked in lower case) tells the
						// setup wizard that SIP setup packets were seen.
						string realStatus = Mod1.getRealStatus(payload);
						if (realStatus.ToLower().Contains("invite") | realStatus.ToLower().Contains("bye") | realStatus.ToLower().Contains("cancel") | realStatus.ToLower().Contains("trying") | realStatus.ToLower().Contains("ringing"))
						{
							Mod1.WizSetupPacketsSeen = true;
						}
						if (realStatus.Equals("OK           "))
						{
							// An OK reply whose message lacks "Content-Length: 0" is relabelled
							// "OK-SessionDes". Only the long header form counts in this path.
							realStatus = ((!message.Contains("Content-Length: 0")) ? "OK-SessionDes" : "OK           ");
						}
						// The bytes are read by name once more before the MAC strings are built,
						// in the same format as in the SIM filter.
						callBytes = (byte[])NewLateBinding.LateGet(sender, null, "receviedMessageBytes", new object[0], null, null, null);
						byte currentByte = 0;
						string hexByte = "";
						for (int i = 21; i <= 26; i++)
						{
							currentByte = callBytes[i];
							hexByte = Conversion.Hex(currentByte);
							if (hexByte.Length == 1)
							{
								hexByte = "0" + hexByte;
							}
							if (i < 26)
							{
								sourceMac = sourceMac + hexByte + "-";
							}
							else
							{
								sourceMac += hexByte;
							}
						}
						for (int i = 27; i <= 32; i++)
						{
							currentByte = callBytes[i];
							hexByte = Conversion.Hex(currentByte);
							if (hexByte.Length == 1)
							{
								hexByte = "0" + hexByte;
							}
							if (i < 32)
							{
								destinationMac = destinationMac + hexByte + "-";
							}
							else
							{
								destinationMac += hexByte;
							}
						}
						// This path compares the source MAC with the received values of slData[10]
						// and slData[31]. The SIM filter and the compact-header path compare with
						// the old values instead.
						if (Operators.CompareString(sourceMac, Mod1.slData[10].received, TextCompare: false) == 0 | Operators.CompareString(sourceMac, Mod1.slData[31].received, TextCompare: false) == 0)
						{
							phoneMac = destinationMac;
						}
						else
						{
							phoneMac = sourceMac;
						}
						// An Invite registers the phone and the box as the SIM filter does,
						// records the call ID, works out both parties and stores the event. Any
						// other status except "none" is stored with parties copied from the
						// matching Invite.
						if (realStatus.Contains("Invite"))
						{
							if (Operators.CompareString(sourceMac, phoneMac, TextCompare: false) == 0)
							{
								// On an Invite sent by the phone, the callee address comes from
								// the To header, using the same offsets as in the SIM filter.
								if (payload.Contains("To:"))
								{
									try
									{
										sipHeader = payload.Substring(payload.IndexOf("To:"), payload.Length - payload.IndexOf("To:"));
										int partStart = sipHeader.IndexOf("<sip: ") + 6;
										int partEnd = sipHeader.IndexOf("@");
										address = sipHeader.Substring(partStart, partEnd - partStart);
										address = address.Replace("sip:", "");
									}
									catch (Exception)
									{
										SetGridViewText("000", "Error 002: " + payload);
									}
								}
								else if (payload.Contains("t: <sip:"))
								{
									try
									{
										sipHeader = payload.Substring(payload.IndexOf("t: <sip:"), payload.Length - payload.IndexOf("t: <sip:"));
										int partStart = sipHeader.IndexOf("t: <sip: ") + 9;
										int partEnd = sipHeader.IndexOf(">");
										address = sipHeader.Substring(partStart, partEnd - partStart);
									}
									catch (Exception)
									{
										SetGridViewText("000", "Error 002: " + payload);
									}
								}
							}
							else if (Operators.CompareString(destinationMac, phoneMac, TextCompare: false) == 0)
							{
								// On an Invite received by the phone, the caller comes from a
								// quoted From display name or from the user part after "From:
								// <sip:".
								if (payload.Contains("From:"))
								{
									try
									{
										if (payload.Contains("From: \""))
										{
											sipHeader = payload.Substring(payload.IndexOf("From:"), payload.Length - payload.IndexOf("From:"));
											int partStart = sipHeader.IndexOf("From: \"") + 7;
											address = sipHeader.Substring(partStart, sipHeader.Length - partStart);
											int partEnd = address.IndexOf('"');
											address = address.Substring(0, partEnd);
										}
										else if (payload.Contains("From: <sip:"))
										{
											sipHeader = payload.Substring(payload.IndexOf("From:"), payload.Length - payload.IndexOf("From:"));
											int partStart = sipHeader.IndexOf("From: <sip:") + 11;
											address = sipHeader.Substring(partStart, sipHeader.Length - partStart);
											int partEnd = address.IndexOf("@");
											address = address.Substring(0, partEnd);
										}
										else
										{
											SetGridViewText("001", "Error 001: " + payload);
										}
									}
									catch (Exception)
									{
										SetGridViewText("001", "Error 001: " + payload);
									}
								}
							}
							else if (payload.Contains("f: "))
							{
								try
								{
									if (payload.Contains("f: <sip: "))
									{
										sipHeader = payload.Substring(payload.IndexOf("f: <sip: "), payload.Length - payload.IndexOf("f: <sip: "));
										int partStart = sipHeader.IndexOf("f: <sip: ") + 9;
										address = sipHeader.Substring(partStart, sipHeader.Length - partStart);
										int partEnd = address.IndexOf(">");
										address = address.Substring(0, partEnd);
									}
									else
									{
										SetGridViewText("001", "Error 001: " + payload);
									}
								}
								catch (Exception)
								{
									SetGridViewText("001", "Error 001: " + payload);
								}
							}
							else
							{
								SetGridViewText("002", "Error 002: Phone MAC Not found");
							}
							// Registers the phone and the box the same way as in the SIM filter.
							// In this copy of the group scan, empty phoneMAC slots are skipped by
							// a null check.
							string phoneEntry = phoneMac + "  " + address;
							bool phoneListed = false;
							int phoneIndex = 0;
							do
							{
								if (Mod1.foundPhones[phoneIndex].Contains(phoneMac))
								{
									phoneListed = true;
								}
								phoneIndex++;
							}
							while (phoneIndex <= 200);
							bool phoneInGroups = false;
							if (!phoneListed)
							{
								int groupIndex = 0;
								do
								{
									// A null phoneMAC in a group slot is skipped, so unused group
									// slots do not throw here.
									if (Mod1.grData[groupIndex].phoneMAC != null)
									{
										if (Mod1.grData[groupIndex].phoneMAC.Contains(phoneMac) & (Operators.CompareString(Mod1.grData[groupIndex].phoneMAC, "", TextCompare: false) != 0))
										{
											phoneInGroups = true;
											break;
										}
									}
									groupIndex++;
								}
								while (groupIndex <= 19);
								if (!phoneInGroups && Mod1.phones <= 200)
								{
									Mod1.foundPhones[Mod1.phones] = phoneEntry;
									Mod1.phones++;
									SetPhonesList();
								}
							}
							if (Mod1.serials < 1)
							{
								Mod1.simFilterData[Mod1.serials, 0] = serialNumber;
								Mod1.simFilterData[Mod1.serials, 1] = phoneEntry;
								Mod1.serials++;
							}
							else
							{
								bool serialFound = false;
								int serialRow = 0;
								int lastSerial = Mod1.serials - 1;
								for (int row = 0; row <= lastSerial; row++)
								{
									if (Operators.CompareString(Mod1.simFilterData[row, 0], serialNumber, TextCompare: false) == 0)
									{
										serialFound = true;
										serialRow = row;
										break;
									}
								}
								if (!serialFound)
								{
									if (Mod1.serials < 4)
									{
										Mod1.simFilterData[Mod1.serials, 0] = serialNumber;
										Mod1.simFilterData[Mod1.serials, 1] = phoneEntry;
										Mod1.serials++;
									}
									else
									{
										Interaction.MsgBox("Only 4 Vertex boxes allowed.");
									}
								}
								else
								{
									bool entryFound = false;
									int column = 1;
									do
									{
										if (Operators.CompareString(Mod1.simFilterData[serialRow, column], phoneEntry, TextCompare: false) == 0)
										{
											entryFound = true;
											break;
										}
										column++;
									}
									while (column <= 50);
									int freeColumn = 1;
									if (!entryFound)
									{
										int emptyColumn = 1;
										do
										{
											if (Operators.CompareString(Mod1.simFilterData[serialRow, emptyColumn], "", TextCompare: false) == 0)
											{
												freeColumn = emptyColumn;
											}
											emptyColumn++;
										}
										while (emptyColumn <= 50);
										Mod1.simFilterData[serialRow, freeColumn] = phoneEntry;
									}
								}
							}
							// callIDs holds each short call ID only once. A failed Add only shows
							// a message box.
							if (!Mod1.callIDs.Contains(callId))
							{
								try
								{
									Mod1.callIDs.Add(callId);
								}
								catch (Exception)
								{
									Interaction.MsgBox("Call ID adding failed.");
								}
							}
							// These two bytes feed the S/P test explained in the comment below.
							byte firstOctet = callBytes[addressOffset];
							byte secondOctet = callBytes[addressOffset + 1];
							// Addresses starting 10.x, 172.16.x to 172.31.x or 192.168.x are marked
							// "S". All others are marked "P". Later events use this mark to decide
							// which way round the call parties go.
							bool privateAddress = false;
							if (firstOctet == 10)
							{
								privateAddress = true;
							}
							if (firstOctet == 172 & (secondOctet >= 16 & secondOctet <= 31))
							{
								privateAddress = true;
							}
							if (firstOctet == 192 & (secondOctet == 168))
							{
								privateAddress = true;
							}
							// party is scratch text. fromWho and toWho stay "unknown" when their
							// headers are not found.
							string party = "unknown(s)";
							string fromWho = "unknown";
							string toWho = "unknown";
							string eventType = "unknown";
							if (privateAddress)
							{
								eventType = "S";
							}
							else
							{
								eventType = "P";
							}
							// From: <sip:user@...> gives the user part. A plain "From: " header is
							// handled in the next branch.
							if (payload.Contains("From: <sip:"))
							{
								int partStart = payload.IndexOf("From: <sip:") + 11;
								party = payload.Substring(partStart, payload.Length - partStart);
								party = party.Substring(0, party.IndexOf("@"));
							}
							else if (payload.Contains("From: "))
							{
								// Here party still holds "unknown(s)", which contains no quote, so
								// quoteIndex is -1. The text right after "From: " up to "<" is
								// used, so "From: 201 <sip:..." gives "201 " with its trailing
								// space.
								int partStart = payload.IndexOf("From: ") + 7;
								int quoteIndex = party.IndexOf('"');
								if (quoteIndex < 0)
								{
									party = payload.Substring(partStart - 1, payload.Length - partStart);
									party = party.Substring(0, party.IndexOf("<"));
								}
								else
								{
									party = payload.Substring(partStart, payload.Length - partStart);
									party = party.Substring(0, quoteIndex);
								}
							}
							// Everything up to and including the first "+" is dropped, and any
							// later "+" signs are removed, so "+15551234567" becomes
							// "15551234567".
							if (party.Contains("+"))
							{
								party = party.Substring(party.IndexOf("+") + 1);
							}
							party = party.Replace("+", "");
							fromWho = party;
							// The callee comes from "To: <sip:user@...>" (the user part) or from a
							// quoted To display name.
							if (payload.Contains("To: <sip:"))
							{
								int partStart = payload.IndexOf("To: <sip:") + 9;
								party = payload.Substring(partStart, payload.Length - partStart);
								party = party.Substring(0, party.IndexOf("@"));
								toWho = party;
							}
							else if (payload.Contains("To: \""))
							{
								int partStart = payload.IndexOf("To: \"") + 5;
								party = payload.Substring(partStart, payload.Length - partStart);
								party = party.Substring(0, party.IndexOf('"'));
								toWho = party;
							}
							if (toWho.Contains("+"))
							{
								toWho = toWho.Substring(toWho.IndexOf("+") + 1);
							}
							toWho = toWho.Replace("+", "");
							// A party whose text contains the fixed digit string, or whose digits
							// contain the digits of PossibleDialOutNumber, marks this packet's
							// source MAC as the possible SIP gateway. The To party is checked
							// first. Not800 is true only when the dial-out number matched.
							if (toWho.Replace("-", "").Contains("8004444444") | Mod1.OnlyDigitsRemain(toWho).Contains(Mod1.OnlyDigitsRemain(Mod1.PossibleDialOutNumber)))
							{
								Mod1.possibleGatewayMac = sourceMac;
								Mod1.possibleSipGatewayDetermined = true;
								Mod1.Not800 = Mod1.OnlyDigitsRemain(toWho).Contains(Mod1.OnlyDigitsRemain(Mod1.PossibleDialOutNumber));
							}
							else if (fromWho.Replace("-", "").Contains("8004444444") | Mod1.OnlyDigitsRemain(fromWho).Contains(Mod1.OnlyDigitsRemain(Mod1.PossibleDialOutNumber)))
							{
								Mod1.possibleGatewayMac = sourceMac;
								Mod1.possibleSipGatewayDetermined = true;
								Mod1.Not800 = Mod1.OnlyDigitsRemain(fromWho).Contains(Mod1.OnlyDigitsRemain(Mod1.PossibleDialOutNumber));
							}
							// callEvents holds at most 900 events. At the limit, a message box
							// asks for the data to be cleared and both filters are switched off,
							// so later packets are no longer tracked.
							if (Mod1.callEventCount < 900)
							{
								bool duplicate = false;
								// Only the immediately preceding event is compared, so a repeated
								// packet that arrives after a different packet is stored again.
								duplicate = ((Mod1.callEventCount != 0) ? (Operators.CompareString(Mod1.callEvents[Mod1.callEventCount - 1].raw, rawPayload, TextCompare: false) == 0) : false);
								if (!duplicate)
								{
									Mod1.callEvents[Mod1.callEventCount].header = callHeader;
									// If the phone is the source, fromMac takes the destination
									// MAC and toMac the phone. Otherwise fromMac takes phoneMac
									// and toMac takes destinationMac.
									if (Operators.CompareString(phoneMac, sourceMac, TextCompare: false) == 0)
									{
										Mod1.callEvents[Mod1.callEventCount].fromMac = destinationMac;
										Mod1.callEvents[Mod1.callEventCount].toMac = phoneMac;
									}
									else
									{
										Mod1.callEvents[Mod1.callEventCount].fromMac = phoneMac;
										Mod1.callEvents[Mod1.callEventCount].toMac = destinationMac;
									}
									if (Mod1.dumpingAllTraffic)
									{
										Mod1.callEvents[Mod1.callEventCount].captureType = "all";
									}
									else
									{
										Mod1.callEvents[Mod1.callEventCount].captureType = "sip";
									}
									// raw keeps the full payload for the duplicate test. type
									// keeps the S or P mark that later events compare against.
									Mod1.callEvents[Mod1.callEventCount].raw = rawPayload;
									Mod1.callEvents[Mod1.callEventCount].callID = callId;
									Mod1.callEvents[Mod1.callEventCount].fromWho = fromWho;
									Mod1.callEvents[Mod1.callEventCount].toWho = toWho;
									Mod1.callEvents[Mod1.callEventCount].type = eventType;
									Mod1.callEvents[Mod1.callEventCount].myEvent = realStatus;
									// The event time is local wall-clock time as a long time
									// string, not the capture stopwatch value.
									Mod1.callEvents[Mod1.callEventCount].myTime = DateAndTime.Now.ToLongTimeString();
									Mod1.callEventCount++;
									// Each stored event is echoed to the debug output, and each
									// skipped duplicate is echoed with a "(DUP)" suffix.
									Debug.WriteLine("CallID: " + callId + "      Event: " + realStatus);
								}
								else
								{
									Debug.WriteLine("CallID: " + callId + "      Event: " + realStatus + " (DUP)");
								}
							}
							else
							{
								// At 900 events nothing more is stored. This message box appears
								// for every further matching packet until the filters are turned
								// back on.
								Interaction.MsgBox("Call event limit reached. Clear SIP Call Data.");
								Mod1.callFilterActive = false;
								Mod1.simFilterActive = false;
							}
							// After an Invite, this branch redraws the call list even while the
							// setup wizard runs. The other event branches skip the redraw during
							// the wizard.
							SetCallList();
						}
						else if (Operators.CompareString(realStatus, "none", TextCompare: false) != 0)
						{
							// For a non-Invite event, the same private-address test gives this
							// packet's S or P mark, which decides whether the Invite's parties are
							// reversed.
							byte firstOctet = callBytes[addressOffset];
							byte secondOctet = callBytes[addressOffset + 1];
							bool privateAddress = false;
							if (firstOctet == 10)
							{
								privateAddress = true;
							}
							if (firstOctet == 172 & (secondOctet >= 16 & secondOctet <= 31))
							{
								privateAddress = true;
							}
							if (firstOctet == 192 & (secondOctet == 168))
							{
								privateAddress = true;
							}
							string eventFrom = "unknown";
							string eventTo = "unknown";
							string eventType = "unknown";
							if (privateAddress)
							{
								eventType = "S";
							}
							else
							{
								eventType = "P";
							}
							// Finds the first stored Invite whose call ID contains this one. If
							// there is none, inviteIndex stays 0 and event 0's parties are used.
							int inviteIndex = 0;
							int lastEvent = Mod1.callEventCount - 1;
							for (int eventIndex = 0; eventIndex <= lastEvent; eventIndex++)
							{
								// The match uses Contains rather than equality, so a short ID that
								// is part of a longer stored ID also matches.
								if (Mod1.callEvents[eventIndex].myEvent.Contains("Invite") & Mod1.callEvents[eventIndex].callID.Contains(callId))
								{
									inviteIndex = eventIndex;
									break;
								}
							}
							// If the Invite is marked P, an S packet swaps the parties and a P
							// packet keeps them. If the Invite is not marked P, a P packet swaps
							// them and any other packet keeps them. A packet flowing opposite to
							// the Invite thus reports reversed from and to values.
							if (Operators.CompareString(Mod1.callEvents[inviteIndex].type, "P", TextCompare: false) == 0)
							{
								if (Operators.CompareString(eventType, "S", TextCompare: false) == 0)
								{
									eventTo = Mod1.callEvents[inviteIndex].fromWho;
									eventFrom = Mod1.callEvents[inviteIndex].toWho;
								}
								else
								{
									eventTo = Mod1.callEvents[inviteIndex].toWho;
									eventFrom = Mod1.callEvents[inviteIndex].fromWho;
								}
							}
							else if (Operators.CompareString(eventType, "P", TextCompare: false) == 0)
							{
								eventTo = Mod1.callEvents[inviteIndex].fromWho;
								eventFrom = Mod1.callEvents[inviteIndex].toWho;
							}
							else
							{
								eventTo = Mod1.callEvents[inviteIndex].toWho;
								eventFrom = Mod1.callEvents[inviteIndex].fromWho;
							}
							if (Mod1.callEventCount < 900)
							{
								bool duplicate = false;
								duplicate = ((Mod1.callEventCount != 0) ? (Operators.CompareString(Mod1.callEvents[Mod1.callEventCount - 1].raw, rawPayload, TextCompare: false) == 0) : false);
								if (!duplicate)
								{
									Mod1.callEvents[Mod1.callEventCount].header = callHeader;
									if (Operators.CompareString(phoneMac, sourceMac, TextCompare: false) == 0)
									{
										Mod1.callEvents[Mod1.callEventCount].fromMac = destinationMac;
										Mod1.callEvents[Mod1.callEventCount].toMac = phoneMac;
									}
									else
									{
										Mod1.callEvents[Mod1.callEventCount].fromMac = phoneMac;
										Mod1.callEvents[Mod1.callEventCount].toMac = destinationMac;
									}
									if (Mod1.dumpingAllTraffic)
									{
										Mod1.callEvents[Mod1.callEventCount].captureType = "all";
									}
									else
									{
										Mod1.callEvents[Mod1.callEventCount].captureType = "sip";
									}
									Mod1.callEvents[Mod1.callEventCount].raw = rawPayload;
									Mod1.callEvents[Mod1.callEventCount].callID = callId;
									Mod1.callEvents[Mod1.callEventCount].fromWho = eventFrom;
									Mod1.callEvents[Mod1.callEventCount].toWho = eventTo;
									Mod1.callEvents[Mod1.callEventCount].type = eventType;
									Mod1.callEvents[Mod1.callEventCount].myEvent = realStatus;
									Mod1.callEvents[Mod1.callEventCount].myTime = DateAndTime.Now.ToLongTimeString();
									Mod1.callEventCount++;
									Debug.WriteLine("CallID: " + callId + "      Event: " + realStatus);
								}
								else
								{
									Debug.WriteLine("CallID: " + callId + "      Event: " + realStatus + " (DUP)");
								}
							}
							else
							{
								Interaction.MsgBox("Call event limit reached. Clear SIP Call Data.");
								Mod1.callFilterActive = false;
								Mod1.simFilterActive = false;
							}
							// Outside the setup wizard, the call list is redrawn after every event
							// stored or skipped in this branch.
							if (!Mod1.runningSetupWizard)
							{
								SetCallList();
							}
						}
					}
					else if ((payload.Contains("i: ") | payload.Contains(Environment.NewLine + "i:")) & Mod1.callFilterActive)
					{
						// Compact-header call tracking, used only while the call filter is on: the
						// payload has an "i:" header but no long "Call-ID:" header.
						string sourceMac = "";
						string destinationMac = "";
						// payload is cut again from asciiMessage in the same way as in the header
						// step.
						payload = asciiMessage.Substring(21, message.Length - 21);
						// The compact To header (a newline followed by "t:") must be present. A
						// long "To: " header replaces it only when it appears earlier. If the
						// compact form or "i: " is missing, the packet is skipped.
						int toIndex = payload.IndexOf(Environment.NewLine + "t:");
						int toLongIndex = payload.IndexOf("To: ");
						if (toLongIndex < toIndex && toLongIndex != -1)
						{
							toIndex = toLongIndex;
						}
						int callIdIndex = payload.IndexOf("i: ");
						int payloadLength = payload.Length;
						if (toIndex != -1 && callIdIndex != -1)
						{
							string rawPayload = payload;
							// As in the long-header path, the first 33 payload characters become
							// the event header, so a shorter payload throws into the filter error
							// box.
							string callHeader = payload.Substring(0, 33);
							string sipHeader = payload.Substring(toIndex, payloadLength - toIndex);
							// The address is the text between "<sip:" and the first ">" after the
							// To position. For example, "t: <sip:201@host>" gives "201@host".
							int nameStart = sipHeader.IndexOf("<sip:") + 5;
							int nameEnd = sipHeader.IndexOf(">");
							address = sipHeader.Substring(nameStart, nameEnd - nameStart);
							// The call ID starts 4 characters after the newline that precedes
							// "i:", which skips the line break, "i:" and one space. Only "@" and
							// carriage return act as separators here, so an ID with neither
							// becomes "n/a".
							int callIdStart = payload.IndexOf(Environment.NewLine + "i:") + 4;
							string callId = payload.Substring(callIdStart, payload.Length - 1 - callIdStart);
							int atPosition = 99;
							int returnPosition = 99;
							if (callId.IndexOf("@") != -1)
							{
								atPosition = callId.IndexOf("@");
							}
							else
							{
								atPosition = 99;
							}
							if (callId.IndexOf('\r') != -1)
							{
								returnPosition = callId.IndexOf('\r');
							}
							else
							{
								returnPosition = 99;
							}
							if (atPosition == 99 && returnPosition == 99)
							{
								callId = "n/a";
							}
							else if (atPosition < returnPosition)
							{
								callId = callId.Substring(atPosition - 4, 4);
							}
							else
							{
								callId = callId.Substring(returnPosition - 4, 4);
							}
							// Reads the packet bytes and sets the same 51 or 38 address offset as
							// the long-header path.
							byte[] callBytes = (byte[])NewLateBinding.LateGet(sender, null, "receviedMessageBytes", new object[0], null, null, null);
							int addressOffset = 0;
							if (Mod1.dumpingAllTraffic)
							{
								addressOffset = 51;
							}
							else
							{
								addressOffset = 38;
							}
							string realStatus = Mod1.getRealStatus(payload);
							if (realStatus.Equals("OK           "))
							{
								// Either "Content-Length: 0" or the compact "l: 0" in the message
								// keeps the plain OK label.
								realStatus = ((!(message.Contains("Content-Length: 0") | message.Contains("l: 0"))) ? "OK-SessionDes" : "OK           ");
							}
							callBytes = (byte[])NewLateBinding.LateGet(sender, null, "receviedMessageBytes", new object[0], null, null, null);
							byte currentByte = 0;
							string hexByte = "";
							for (int i = 21; i <= 26; i++)
							{
								currentByte = callBytes[i];
								hexByte = Conversion.Hex(currentByte);
								if (hexByte.Length == 1)
								{
									hexByte = "0" + hexByte;
								}
								if (i < 26)
								{
									sourceMac = sourceMac + hexByte + "-";
								}
								else
								{
									sourceMac += hexByte;
								}
							}
							for (int i = 27; i <= 32; i++)
							{
								currentByte = callBytes[i];
								hexByte = Conversion.Hex(currentByte);
								if (hexByte.Length == 1)
								{
									hexByte = "0" + hexByte;
								}
								if (i < 32)
								{
									destinationMac = destinationMac + hexByte + "-";
								}
								else
								{
									destinationMac += hexByte;
								}
							}
							// Like the SIM filter, this path compares the source MAC with the old
							// values of slData[10] and slData[31].
							if (Operators.CompareString(sourceMac, Mod1.slData[10].old, TextCompare: false) == 0 | Operators.CompareString(sourceMac, Mod1.slData[31].old, TextCompare: false) == 0)
							{
								phoneMac = destinationMac;
							}
							else
							{
								phoneMac = sourceMac;
							}
							// Invite handling mirrors the long-header path, but reports problems
							// under grid codes 005 and 006. The letter after each code identifies
							// the parsing step that failed.
							if (realStatus.Contains("Invite"))
							{
								if (Operators.CompareString(sourceMac, phoneMac, TextCompare: false) == 0)
								{
									if (payload.Contains("To:"))
									{
										try
										{
											sipHeader = payload.Substring(payload.IndexOf("To:"), payload.Length - payload.IndexOf("To:"));
											nameStart = sipHeader.IndexOf("<sip: ") + 6;
											nameEnd = sipHeader.IndexOf("@");
											address = sipHeader.Substring(nameStart, nameEnd - nameStart);
											address = address.Replace("sip:", "");
										}
										catch (Exception)
										{
											// The To header could not be cut, so the grid shows
											// error 005a with the whole payload.
											SetGridViewText("005", "Error 005a: " + payload);
										}
									}
									else if (payload.Contains("t: <sip:"))
									{
										try
										{
											sipHeader = payload.Substring(payload.IndexOf("t: <sip:"), payload.Length - payload.IndexOf("t: <sip:"));
											nameStart = sipHeader.IndexOf("t: <sip: ") + 9;
											// In compact form the callee ends at the first "@",
											// not at ">".
											nameEnd = sipHeader.IndexOf("@");
											address = sipHeader.Substring(nameStart, nameEnd - nameStart);
										}
										catch (Exception)
										{
											SetGridViewText("005", "Error 005b: " + payload);
										}
									}
								}
								else if (Operators.CompareString(destinationMac, phoneMac, TextCompare: false) == 0)
								{
									if (payload.Contains("From:"))
									{
										try
										{
											// Inside the From: guard, a quoted name is read from a
											// compact f: header, skipping 4 characters. The long
											// "From: <sip:" form is tried next.
											if (payload.Contains("f: \""))
											{
												sipHeader = payload.Substring(payload.IndexOf("f:"), payload.Length - payload.IndexOf("f:"));
												nameStart = sipHeader.IndexOf("f: \"") + 4;
												address = sipHeader.Substring(nameStart, sipHeader.Length - nameStart);
												nameEnd = address.IndexOf('"');
												address = address.Substring(0, nameEnd);
											}
											else if (payload.Contains("From: <sip:"))
											{
												sipHeader = payload.Substring(payload.IndexOf("From:"), payload.Length - payload.IndexOf("From:"));
												nameStart = sipHeader.IndexOf("From: <sip:") + 11;
												address = sipHeader.Substring(nameStart, sipHeader.Length - nameStart);
												nameEnd = address.IndexOf("@");
												address = address.Substring(0, nameEnd);
											}
											else
											{
												SetGridViewText("006", "Error 006a: " + payload);
											}
										}
										catch (Exception)
										{
											SetGridViewText("006", "Error 006b: " + payload);
										}
									}
								}
								else if (payload.Contains("f: "))
								{
									try
									{
										if (payload.Contains("f: <sip: "))
										{
											sipHeader = payload.Substring(payload.IndexOf("f: <sip: "), payload.Length - payload.IndexOf("f: <sip: "));
											nameStart = sipHeader.IndexOf("f: <sip: ") + 9;
											address = sipHeader.Substring(nameStart, sipHeader.Length - nameStart);
											nameEnd = address.IndexOf(">");
											address = address.Substring(0, nameEnd);
										}
										else
										{
											SetGridViewText("006", "Error 006c: " + payload);
										}
									}
									catch (Exception)
									{
										SetGridViewText("006", "Error 006d: " + payload);
									}
								}
								else
								{
									SetGridViewText("006", "Error 006e: Phone MAC Not found");
								}
								// Phone and box registration is the same as in the SIM filter,
								// keyed by this path's phoneMac and address.
								string phoneEntry = phoneMac + "  " + address;
								bool phoneListed = false;
								int phoneIndex = 0;
								do
								{
									if (Mod1.foundPhones[phoneIndex].Contains(phoneMac))
									{
										phoneListed = true;
									}
									phoneIndex++;
								}
								while (phoneIndex <= 200);
								bool phoneInGroups = false;
								if (!phoneListed)
								{
									int groupIndex = 0;
									do
									{
										// This group scan has no null check, so every grData
										// phoneMAC from 0 to 19 must be non-null here.
										if (Mod1.grData[groupIndex].phoneMAC.Contains(phoneMac) & (Operators.CompareString(Mod1.grData[groupIndex].phoneMAC, "", TextCompare: false) != 0))
										{
											phoneInGroups = true;
											break;
										}
										groupIndex++;
									}
									while (groupIndex <= 19);
									if (!phoneInGroups && Mod1.phones <= 200)
									{
										Mod1.foundPhones[Mod1.phones] = phoneEntry;
										Mod1.phones++;
										SetPhonesList();
									}
								}
								if (Mod1.serials < 1)
								{
									Mod1.simFilterData[Mod1.serials, 0] = serialNumber;
									Mod1.simFilterData[Mod1.serials, 1] = phoneEntry;
									Mod1.serials++;
								}
								else
								{
									bool serialFound = false;
									int serialRow = 0;
									int lastSerial = Mod1.serials - 1;
									for (int row = 0; row <= lastSerial; row++)
									{
										if (Operators.CompareString(Mod1.simFilterData[row, 0], serialNumber, TextCompare: false) == 0)
										{
											serialFound = true;
											serialRow = row;
											break;
										}
									}
									if (!serialFound)
									{
										if (Mod1.serials < 4)
										{
											Mod1.simFilterData[Mod1.serials, 0] = serialNumber;
											Mod1.simFilterData[Mod1.serials, 1] = phoneEntry;
											Mod1.serials++;
										}
										else
										{
											Interaction.MsgBox("Only 4 Vertex boxes allowed.");
										}
									}
									else
									{
										bool entryFound = false;
										int column = 1;
										do
										{
											if (Operators.CompareString(Mod1.simFilterData[serialRow, column], phoneEntry, TextCompare: false) == 0)
											{
												entryFound = true;
												break;
											}
											column++;
										}
										while (column <= 50);
										int freeColumn = 1;
										if (!entryFound)
										{
											int emptyColumn = 1;
											do
											{
												if (Operators.CompareString(Mod1.simFilterData[serialRow, emptyColumn], "", TextCompare: false) == 0)
												{
													freeColumn = emptyColumn;
												}
												emptyColumn++;
											}
											while (emptyColumn <= 50);
											Mod1.simFilterData[serialRow, freeColumn] = phoneEntry;
										}
									}
								}
								if (!Mod1.callIDs.Contains(callId))
								{
									try
									{
										Mod1.callIDs.Add(callId);
									}
									catch (Exception)
									{
										Interaction.MsgBox("2 Call ID add failed");
									}
								}
								// The S/P mark comes from the same private-address test as in the
								// long-header path.
								byte firstOctet = callBytes[addressOffset];
								byte secondOctet = callBytes[addressOffset + 1];
								bool privateAddress = false;
								if (firstOctet == 10)
								{
									privateAddress = true;
								}
								if (firstOctet == 172 & (secondOctet >= 16 & secondOctet <= 31))
								{
									privateAddress = true;
								}
								if (firstOctet == 192 & (secondOctet == 168))
								{
									privateAddress = true;
								}
								string party = "unknown(s)";
								string fromWho = "unknown";
								string toWho = "unknown";
								string eventType = "unknown";
								if (privateAddress)
								{
									eventType = "S";
								}
								else
								{
									eventType = "P";
								}
								// Parties come from compact headers. fromWho is the text between
								// "<sip:" and "@" after the first "f:", and toWho is the user part
								// after "t: <sip:".
								if (payload.Contains("f:"))
								{
									int partStart = payload.IndexOf("f:") + 2;
									party = payload.Substring(partStart, payload.Length - partStart);
									partStart = party.IndexOf("<sip:") + 5;
									int partEnd = party.IndexOf("@");
									party = party.Substring(partStart, partEnd - partStart);
									fromWho = party;
								}
								if (payload.Contains("t: <sip:"))
								{
									int partStart = payload.IndexOf("t: <sip:") + 8;
									party = payload.Substring(partStart, payload.Length - partStart);
									party = party.Substring(0, party.IndexOf("@"));
									toWho = party;
								}
								// Gateway detection works as in the long-header path, checking the
								// callee before the caller.
								if (toWho.Replace("-", "").Contains("8004444444") | Mod1.OnlyDigitsRemain(toWho).Contains(Mod1.OnlyDigitsRemain(Mod1.PossibleDialOutNumber)))
								{
									Mod1.possibleGatewayMac = sourceMac;
									Mod1.possibleSipGatewayDetermined = true;
									Mod1.Not800 = Mod1.OnlyDigitsRemain(toWho).Contains(Mod1.OnlyDigitsRemain(Mod1.PossibleDialOutNumber));
								}
								else if (fromWho.Replace("-", "").Contains("8004444444") | Mod1.OnlyDigitsRemain(fromWho).Contains(Mod1.OnlyDigitsRemain(Mod1.PossibleDialOutNumber)))
								{
									Mod1.possibleGatewayMac = sourceMac;
									Mod1.possibleSipGatewayDetermined = true;
									Mod1.Not800 = Mod1.OnlyDigitsRemain(fromWho).Contains(Mod1.OnlyDigitsRemain(Mod1.PossibleDialOutNumber));
								}
								if (Mod1.callEventCount < 900)
								{
									bool duplicate = false;
									// Only the previous event's raw payload is compared, as
									// elsewhere.
									duplicate = ((Mod1.callEventCount != 0) ? (Operators.CompareString(Mod1.callEvents[Mod1.callEventCount - 1].raw, rawPayload, TextCompare: false) == 0) : false);
									if (!duplicate)
									{
										Mod1.callEvents[Mod1.callEventCount].header = callHeader;
										if (Operators.CompareString(phoneMac, sourceMac, TextCompare: false) == 0)
										{
											Mod1.callEvents[Mod1.callEventCount].fromMac = destinationMac;
											Mod1.callEvents[Mod1.callEventCount].toMac = phoneMac;
										}
										else
										{
											Mod1.callEvents[Mod1.callEventCount].fromMac = phoneMac;
											Mod1.callEvents[Mod1.callEventCount].toMac = destinationMac;
										}
										if (Mod1.dumpingAllTraffic)
										{
											Mod1.callEvents[Mod1.callEventCount].captureType = "all";
										}
										else
										{
											Mod1.callEvents[Mod1.callEventCount].captureType = "sip";
										}
										Mod1.callEvents[Mod1.callEventCount].raw = rawPayload;
										Mod1.callEvents[Mod1.callEventCount].callID = callId;
										Mod1.callEvents[Mod1.callEventCount].fromWho = fromWho;
										Mod1.callEvents[Mod1.callEventCount].toWho = toWho;
										Mod1.callEvents[Mod1.callEventCount].type = eventType;
										// In this path the stored event label has its last five
										// characters replaced by "(Dup)". The debug line still
										// prints the unmodified label.
										Mod1.callEvents[Mod1.callEventCount].myEvent = realStatus.Substring(0, realStatus.Length - 5) + "(Dup)";
										Mod1.callEvents[Mod1.callEventCount].myTime = DateAndTime.Now.ToLongTimeString();
										Mod1.callEventCount++;
										Debug.WriteLine("CallID: " + callId + "      Event: " + realStatus);
									}
									else
									{
										Debug.WriteLine("CallID: " + callId + "      Event: " + realStatus + " (DUP)");
									}
								}
								else
								{
									Interaction.MsgBox("Call event limit reached. Clear SIP Call Data.");
									Mod1.callFilterActive = false;
									Mod1.simFilterActive = false;
								}
								// Unlike the long-header Invite branch, this one does not redraw
								// the call list while the setup wizard runs.
								if (!Mod1.runningSetupWizard)
								{
									SetCallList();
								}
							}
							else if (Operators.CompareString(realStatus, "none", TextCompare: false) != 0)
							{
								byte firstOctet = callBytes[addressOffset];
								byte secondOctet = callBytes[addressOffset + 1];
								bool privateAddress = false;
								if (firstOctet == 10)
								{
									privateAddress = true;
								}
								if (firstOctet == 172 & (secondOctet >= 16 & secondOctet <= 31))
								{
									privateAddress = true;
								}
								if (firstOctet == 192 & (secondOctet == 168))
								{
									privateAddress = true;
								}
								string eventFrom = "unknown";
								string eventTo = "unknown";
								string eventType = "unknown";
								if (privateAddress)
								{
									eventType = "S";
								}
								else
								{
									eventType = "P";
								}
								int inviteIndex = 0;
								int lastEvent = Mod1.callEventCount - 1;
								// Finds the first Invite with a matching call ID, or falls back to
								// event 0, the same way as the long-header path.
								for (int eventIndex = 0; eventIndex <= lastEvent; eventIndex++)
								{
									if (Mod1.callEvents[eventIndex].myEvent.Contains("Invite") & Mod1.callEvents[eventIndex].callID.Contains(callId))
									{
										inviteIndex = eventIndex;
										break;
									}
								}
								// Here the Invite's own mark is not consulted: an S packet keeps
								// the Invite's parties and any other packet swaps them.
								if (Operators.CompareString(eventType, "S", TextCompare: false) == 0)
								{
									eventTo = Mod1.callEvents[inviteIndex].toWho;
									eventFrom = Mod1.callEvents[inviteIndex].fromWho;
								}
								else
								{
									eventTo = Mod1.callEvents[inviteIndex].fromWho;
									eventFrom = Mod1.callEvents[inviteIndex].toWho;
								}
								if (Mod1.callEventCount < 900)
								{
									bool duplicate = false;
									duplicate = ((Mod1.callEventCount != 0) ? (Operators.CompareString(Mod1.callEvents[Mod1.callEventCount - 1].raw, rawPayload, TextCompare: false) == 0) : false);
									if (!duplicate)
									{
										Mod1.callEvents[Mod1.callEventCount].header = callHeader;
										if (Operators.CompareString(phoneMac, sourceMac, TextCompare: false) == 0)
										{
											Mod1.callEvents[Mod1.callEventCount].fromMac = destinationMac;
											Mod1.callEvents[Mod1.callEventCount].toMac = phoneMac;
										}
										else
										{
											Mod1.callEvents[Mod1.callEventCount].fromMac = phoneMac;
											Mod1.callEvents[Mod1.callEventCount].toMac = destinationMac;
										}
										if (Mod1.dumpingAllTraffic)
										{
											Mod1.callEvents[Mod1.callEventCount].captureType = "all";
										}
										else
										{
											Mod1.callEvents[Mod1.callEventCount].captureType = "sip";
										}
										Mod1.callEvents[Mod1.callEventCount].raw = rawPayload;
										Mod1.callEvents[Mod1.callEventCount].callID = callId;
										Mod1.callEvents[Mod1.callEventCount].fromWho = eventFrom;
										Mod1.callEvents[Mod1.callEventCount].toWho = eventTo;
										Mod1.callEvents[Mod1.callEventCount].type = eventType;
										Mod1.callEvents[Mod1.callEventCount].myEvent = realStatus.Substring(0, realStatus.Length - 5) + "(Dup)";
										Mod1.callEvents[Mod1.callEventCount].myTime = DateAndTime.Now.ToLongTimeString();
										Mod1.callEventCount++;
										Debug.WriteLine("CallID: " + callId + "      Event: " + realStatus);
									}
									else
									{
										Debug.WriteLine("CallID: " + callId + "      Event: " + realStatus + " (DUP)");
									}
								}
								else
								{
									Interaction.MsgBox("Call event limit reached. Clear SIP Call Data.");
									Mod1.callFilterActive = false;
									Mod1.simFilterActive = false;
								}
								if (!Mod1.runningSetupWizard)
								{
									SetCallList();
								}
							}
						}
					}
				}
			}
			catch (Exception ex)
			{
				// A failure anywhere in the filters shows the exception text. The method then goes
				// on to the settings section.
				Interaction.MsgBox("Filter error: " + ex.ToString());
			}
			try
			{
				// processSetting decides whether the reply is treated as the echo of a single
				// setting write. Payloads of 12 characters or fewer always are. Longer ones are
				// only when they are not a full settings block and settingThis is one of the
				// multi-byte settings listed further down.
				bool processSetting = true;
				if (payload.Length > 12)
				{
					processSetting = false;
					// A full settings reply repeats the header fields inside its payload:
					// characters 0 to 5 equal headerTail and characters 7 to 12 equal headerUnit.
					// A length above 12 guarantees that Substring(7, 6), which needs 13
					// characters, fits.
					if (Operators.CompareString(headerTail, payload.Substring(0, 6), TextCompare: false) == 0 & Operators.CompareString(headerUnit, payload.Substring(7, 6), TextCompare: false) == 0)
					{
						// Byte 166 is tested for the value 14. The firmware version is the ASCII
						// digits at slData[3], parsed with int.Parse, which throws on non-digit
						// text and ends this section with the X-command error box.
						byte badBootByte = messageBytes[166];
						string firmwareDigits = "";
						// Collects the firmware text one character per byte across the slData[3]
						// field.
						for (int i = Mod1.slData[3].address; i <= Mod1.slData[3].address + Mod1.slData[3].length - 1; i++)
						{
							firmwareDigits += Conversions.ToString(Strings.Chr(messageBytes[i]));
						}
						// For firmware 96 or later, or 60 or earlier, the result of "byte 166
						// equals 14" is passed to hideShowVertexBadBoot. For 96 or later, when no
						// fix is already awaited, any other value sets waitingForBadBootFix and
						// isFixingBadBoot and passes false.
						if (int.Parse(firmwareDigits) >= 96 || int.Parse(firmwareDigits) <= 60)
						{
							hideShowVertexBadBoot(badBootByte == 14);
						}
						if (int.Parse(firmwareDigits) >= 96 && !Mod1.waitingForBadBootFix)
						{
							if (badBootByte == 14)
							{
								Mod1.waitingForBadBootFix = false;
								hideShowVertexBadBoot(true);
							}
							else
							{
								Mod1.waitingForBadBootFix = true;
								Mod1.isFixingBadBoot = true;
								hideShowVertexBadBoot(false);
							}
						}
						bool foundLocalBox = false;
						// A reply received while settingThis is "findingBox", with no bad-boot fix
						// in progress, makes this the local unit. xLoadReady is set to
						// "networkSettings" before the load step below reads it, so this same
						// reply is then loaded as network settings.
						if (Operators.CompareString(Mod1.settingThis, "findingBox", TextCompare: false) == 0 && !Mod1.isFixingBadBoot)
						{
							Mod1.localUnitFound = true;
							Mod1.usingLocalUnit = true;
							Mod1.xLoadReady = "networkSettings";
							Mod1.settingThis = "none";
							foundLocalBox = true;
						}
						bool locationKnown = false;
						int locationIndex = 0;
						// Otherwise the box IP is looked up among the first lmEntries saved
						// locations, to label the status line.
						if (!foundLocalBox)
						{
							int lastLocation = Mod1.lmEntries - 1;
							for (int i = 0; i <= lastLocation; i++)
							{
								if (Operators.CompareString(Mod1.boxIP, Mod1.lmData[i].ip, TextCompare: false) == 0)
								{
									locationKnown = true;
									locationIndex = i;
									break;
								}
							}
						}
						// Without multicast, the status line names the saved location or shows the
						// local unit IP. With multicast, it lists the GATEWAYS collection instead.
						if (!Mod1.multicast_enabled)
						{
							if (locationKnown)
							{
								setLocation("Location: " + Mod1.lmData[locationIndex].name + "                                Last Command: Responded", false);
								// A named location means this reply did not come from the local
								// unit.
								Mod1.localUnitFound = false;
							}
							else
							{
								setLocation("Location: Local Unit:" + Mod1.boxIP + "                           Last Command: Responded", false);
							}
						}
						else
						{
							string gatewayList = "";
							// GATEWAYS is read by late binding: Count first, then each item by
							// index, each followed by a comma.
							int gatewayCount = Conversions.ToInteger(NewLateBinding.LateGet(Mod1.GATEWAYS, null, "Count", new object[0], null, null, null));
							for (int gatewayIndex = 0; gatewayIndex <= gatewayCount - 1; gatewayIndex++)
							{
								gatewayList = gatewayList + NewLateBinding.LateIndexGet(Mod1.GATEWAYS, new object[] { gatewayIndex }, null).ToString() + ",";
							}
							// The trailing comma of the gateway list is cut off. An empty GATEWAYS
							// list shows the brackets empty.
							setLocation("Location: Multi-casting[" + gatewayList.TrimEnd(',') + "]                                Last Command: Responded", false);
						}
						// Validation: every failed check adds a line to errorText and sets
						// readError. dateError marks date faults only; those still lead to
						// writeReadError, but they do not mark the connection as down below.
						string errorText = "";
						bool readError = false;
						bool dateError = false;
						try
						{
							if (messageBytes.Length < 40)
							{
								readError = true;
								errorText += "Time bytes not found.\r";
							}
							else
							{
								// The five clock bytes sit at offsets 36 to 40: year, month, day,
								// hours and minutes.
								int timeIndex = 36;
								// Each byte's hex text is read as decimal digits. 0x23 gives "23"
								// and is accepted, while 0x2A gives "2A" and fails the IsNumeric
								// check.
								string yearHex = Conversion.Hex(messageBytes[timeIndex]);
								string monthHex = Conversion.Hex(messageBytes[timeIndex + 1]);
								string dayHex = Conversion.Hex(messageBytes[timeIndex + 2]);
								string hoursHex = Conversion.Hex(messageBytes[timeIndex + 3]);
								string minutesHex = Conversion.Hex(messageBytes[timeIndex + 4]);
								if (!Versioned.IsNumeric(yearHex))
								{
									errorText += "Year in date not valid format.\r";
									dateError = true;
								}
								if (!Versioned.IsNumeric(monthHex))
								{
									errorText += "Month in date not valid format.\r";
									dateError = true;
								}
								if (!Versioned.IsNumeric(dayHex))
								{
									errorText += "Day in date not valid format.\r";
									dateError = true;
								}
								if (!Versioned.IsNumeric(hoursHex))
								{
									errorText += "Hours in time not valid format.\r";
									dateError = true;
								}
								if (!Versioned.IsNumeric(minutesHex))
								{
									errorText += "Minutes in time not valid format.\r";
									dateError = true;
								}
								// Only the first date fault in a session shows the timed message.
								// The code then waits three seconds, sends the time with
								// serveTime, and closes the timed box if it is still visible.
								if (dateError & Mod1.timeErrorFirstAttempt)
								{
									Mod1.timeErrorFirstAttempt = false;
									Mod1.tMsgBox("Date Error. Try power cycling the Vertex. If problem persists, contact vendor-support.example.\r", false, 0, false, false);
									Mod1.waitFor(3000);
									serveTime();
									if (My.MyProject.Forms.timerMsgbox.Visible)
									{
										My.MyProject.Forms.timerMsgbox.Close();
									}
								}
							}
							// The station routing count byte sits at slData[60].address. A count
							// above 60 is an error, and so is a buffer with fewer than 35 bytes
							// per station after that address; 10 stations need address + 350
							// bytes.
							if (messageBytes.Length < Mod1.slData[60].address)
							{
								readError = true;
								errorText += "Error finding station routing byte\r";
							}
							else
							{
								int stationCount = messageBytes[Mod1.slData[60].address];
								if (stationCount > 60)
								{
									readError = true;
									errorText += "Error loading station records byte.\r";
								}
								if (messageBytes.Length < Mod1.slData[60].address + stationCount * 35)
								{
									readError = true;
									errorText = errorText + stationCount + " stations found, but station data corrupt.\r";
								}
							}
							// Each field check compares the buffer length with that field's
							// address + length - 1.
							if (messageBytes.Length < Mod1.slData[2].address + Mod1.slData[2].length - 1)
							{
								readError = true;
								errorText += "Error loading unit number.\r";
							}
							if (messageBytes.Length < Mod1.slData[19].address + Mod1.slData[19].length - 1)
							{
								readError = true;
								errorText += "Error loading signal format.\r";
							}
							if (messageBytes.Length < 27)
							{
								readError = true;
								errorText += "Error loading voice channels.\r";
							}
							// DHCP and the other single-character fields below are ASCII letters
							// or digits that must be one of the listed values.
							string dhcpByte = "";
							if (messageBytes.Length < Mod1.slData[9].address)
							{
								readError = true;
								errorText += "Error loading DHCP byte.\r";
							}
							else
							{
								// The DHCP byte must read "Y" or "N".
								dhcpByte = Strings.Chr(messageBytes[Mod1.slData[9].address]).ToString();
								if (Operators.CompareString(dhcpByte, "Y", TextCompare: false) != 0 & Operators.CompareString(dhcpByte, "N", TextCompare: false) != 0)
								{
									readError = true;
									errorText += "DHCP byte corrupt.\r";
								}
							}
							if (messageBytes.Length < Mod1.slData[5].address + Mod1.slData[5].length - 1)
							{
								readError = true;
								errorText += "Error loading mac address.\r";
							}
							if (messageBytes.Length < Mod1.slData[31].address + Mod1.slData[31].length - 1)
							{
								readError = true;
								errorText += "Error loading SIP host MAC addresss.\r";
							}
							if (messageBytes.Length < Mod1.slData[6].address + Mod1.slData[6].length - 1)
							{
								readError = true;
								errorText += "Error loading unit ip.\r";
							}
							if (messageBytes.Length < Mod1.slData[10].address + Mod1.slData[10].length - 1)
							{
								readError = true;
								errorText += "Error loading gatewat address.\r";
							}
							if (messageBytes.Length < Mod1.slData[11].address + Mod1.slData[11].length - 1)
							{
								readError = true;
								errorText += "Error loading gateway ip.\r";
							}
							if (messageBytes.Length < Mod1.slData[28].address + Mod1.slData[28].length - 1)
							{
								readError = true;
								errorText += "Error loading daylight savings time.\r";
							}
							else
							{
								// The six daylight-saving bytes are, in order: start month, start
								// day of week, start position, end month, end day of week and end
								// position. Their limits are 12, 7 and 5 for the start and the
								// same for the end.
								byte[] dlstBytes = new byte[6];
								string dlstValue = "";
								for (int i = Mod1.slData[28].address; i <= Mod1.slData[28].address + Mod1.slData[28].length - 1; i++)
								{
									dlstBytes[i - Mod1.slData[28].address] = messageBytes[i];
								}
								// Each byte is turned into its decimal text before the range test,
								// so 3 becomes "3" and 11 becomes "11".
								dlstValue = Conversions.ToString(dlstBytes[0]);
								if (Versioned.IsNumeric(dlstValue))
								{
									if (int.Parse(dlstValue) > 12)
									{
										readError = true;
										errorText += "Daylight savings time: start month to large.\r";
									}
								}
								else
								{
									readError = true;
									errorText += "Daylight savings time: start month error\r";
								}
								dlstValue = Conversions.ToString(dlstBytes[1]);
								if (Versioned.IsNumeric(dlstValue))
								{
									if (int.Parse(dlstValue) > 7)
									{
										readError = true;
										errorText += "Daylight savings time: start day of week to large.\r";
									}
								}
								else
								{
									readError = true;
									errorText += "Daylight savings time: start day of week error\r";
								}
								dlstValue = Conversions.ToString(dlstBytes[2]);
								if (Versioned.IsNumeric(dlstValue))
								{
									if (int.Parse(dlstValue) > 5)
									{
										readError = true;
										errorText += "Daylight savings time: start position to large.\r";
									}
								}
								else
								{
									readError = true;
									errorText += "Daylight savings time: start position error\r";
								}
								dlstValue = Conversions.ToString(dlstBytes[3]);
								if (Versioned.IsNumeric(dlstValue))
								{
									if (int.Parse(dlstValue) > 12)
									{
										readError = true;
										errorText += "Daylight savings time: end month to large.\r";
									}
								}
								else
								{
									readError = true;
									errorText += "Daylight savings time: end month error\r";
								}
								dlstValue = Conversions.ToString(dlstBytes[4]);
								if (Versioned.IsNumeric(dlstValue))
								{
									if (int.Parse(dlstValue) > 7)
									{
										readError = true;
										errorText += "Daylight savings time: end day of week to large.\r";
									}
								}
								else
								{
									readError = true;
									errorText += "Daylight savings time: end day of week error\r";
								}
								dlstValue = Conversions.ToString(dlstBytes[5]);
								if (Versioned.IsNumeric(dlstValue))
								{
									if (int.Parse(dlstValue) > 5)
									{
										readError = true;
										errorText += "Daylight savings time: end position to large.\r";
									}
								}
								else
								{
									readError = true;
									errorText += "Daylight savings time: end position error\r";
								}
							}
							if (messageBytes.Length < Mod1.slData[23].address)
							{
								readError = true;
								errorText += "Error loading time offset.\r";
							}
							else
							{
								// The time offset byte counts quarter hours; values above 128 are
								// negative once 128 is subtracted. For 138: negative, 10 quarters
								// = 2.5 hours, whole part 2, fraction 0.5 = 30 minutes, giving
								// -2:30. A byte of exactly 128 stays positive, gives 32 hours and
								// fails the range check.
								int offsetByte = messageBytes[Mod1.slData[23].address];
								bool offsetNegative = false;
								if (offsetByte > 128)
								{
									offsetNegative = true;
									offsetByte -= 128;
								}
								else
								{
									offsetNegative = false;
								}
								double offsetQuarterHours = (double)offsetByte / 4.0;
								// decimal.ToInt32 truncates, so offsetMinutes first holds the
								// fractional hours (0, 0.25, 0.5 or 0.75) before it is scaled to
								// minutes.
								double offsetMinutes = offsetQuarterHours - decimal.ToInt32(new decimal(offsetQuarterHours));
								int offsetHours = checked((int)Math.Round(offsetQuarterHours - offsetMinutes));
								offsetMinutes *= 60.0;
								if (offsetNegative)
								{
									offsetHours = -offsetHours;
								}
								// Hours must lie between -12 and 12. Minutes must be 0, 15, 30 or
								// 45, which every whole byte value produces.
								if (offsetHours > 12 || offsetHours < -12)
								{
									readError = true;
									errorText += "Time offset hours out of range.\r";
								}
								else if (offsetMinutes != 0.0 & offsetMinutes != 15.0 & offsetMinutes != 30.0 & offsetMinutes != 45.0)
								{
									readError = true;
									errorText += "Time offset minutes not valid number.\r";
								}
							}
							if (messageBytes.Length < Mod1.slData[24].address + Mod1.slData[24].length - 1)
							{
								readError = true;
								errorText += "Error loading time server 1.\r";
							}
							if (messageBytes.Length < Mod1.slData[25].address + Mod1.slData[25].length - 1)
							{
								readError = true;
								errorText += "Error loading time server 2.\r";
							}
							if (messageBytes.Length < Mod1.slData[26].address + Mod1.slData[26].length - 1)
							{
								readError = true;
								errorText += "Error loading time server 3.\r";
							}
							if (messageBytes.Length < Mod1.slData[27].address + Mod1.slData[27].length - 1)
							{
								readError = true;
								errorText += "Error loading time server 4.\r";
							}
							// Destination mode is read without a length guard. A short buffer
							// throws here and is reported through the catch below as an unreadable
							// response.
							string destinationMode = Conversions.ToString(Strings.Chr(messageBytes[Mod1.slData[15].address]));
							if (Operators.CompareString(destinationMode, "I", TextCompare: false) != 0 & Operators.CompareString(destinationMode, "G", TextCompare: false) != 0 & Operators.CompareString(destinationMode, "S", TextCompare: false) != 0)
							{
								readError = true;
								errorText += "Error loading destination mode.\r";
							}
							if (messageBytes.Length < Mod1.slData[13].address + Mod1.slData[13].length - 1)
							{
								readError = true;
								errorText += "Error loading broadcast address. Bytes not found.\r";
							}
							// The baud rate code must be "1", "3" or "9".
							string baudRate = Conversions.ToString(Strings.Chr(messageBytes[Mod1.slData[22].address]));
							if (Operators.CompareString(baudRate, "1", TextCompare: false) != 0 & Operators.CompareString(baudRate, "3", TextCompare: false) != 0 & Operators.CompareString(baudRate, "9", TextCompare: false) != 0)
							{
								readError = true;
								errorText += "Error loading serial baud rate.\r";
							}
							if (messageBytes.Length < Mod1.slData[14].address + Mod1.slData[14].length - 1)
							{
								readError = true;
								errorText += "Error loading call accounting address. Bytes not found.\r";
							}
							// The serial format must be "C" or "L", and the stream mode below "S",
							// "E" or "B".
							string serialFormat = Conversions.ToString(Strings.Chr(messageBytes[Mod1.slData[17].address]));
							if (Operators.CompareString(serialFormat, "C", TextCompare: false) != 0 & Operators.CompareString(serialFormat, "L", TextCompare: false) != 0)
							{
								readError = true;
								errorText += "Error loading serial limited/comprehensive format.\r";
							}
							string streamMode = Conversions.ToString(Strings.Chr(messageBytes[Mod1.slData[18].address]));
							if (Operators.CompareString(streamMode, "S", TextCompare: false) != 0 & Operators.CompareString(streamMode, "E", TextCompare: false) != 0 & Operators.CompareString(streamMode, "B", TextCompare: false) != 0)
							{
								readError = true;
								errorText += "Error loading start/end/both stream information.\r";
							}
							string outgoingStream = Conversions.ToString(Strings.Chr(messageBytes[Mod1.slData[20].address]));
							if (Operators.CompareString(outgoingStream, "Y", TextCompare: false) != 0 & Operators.CompareString(outgoingStream, "N", TextCompare: false) != 0)
							{
								readError = true;
								errorText += "Error loading outgoing stream settings.\r";
							}
							string detailedStream = Conversions.ToString(Strings.Chr(messageBytes[Mod1.slData[21].address]));
							if (Operators.CompareString(detailedStream, "Y", TextCompare: false) != 0 & Operators.CompareString(detailedStream, "N", TextCompare: false) != 0)
							{
								readError = true;
								errorText += "Error loading detailed stream settings.\r";
							}
							string dollarStream = Conversions.ToString(Strings.Chr(messageBytes[Mod1.slData[16].address]));
							if (Operators.CompareString(dollarStream, "Y", TextCompare: false) != 0 & Operators.CompareString(dollarStream, "N", TextCompare: false) != 0)
							{
								readError = true;
								errorText += "Error loading dollar sign stream settings.";
							}
							string monitoringByte = Conversions.ToString(Strings.Chr(messageBytes[Mod1.slData[32].address]));
							if (Operators.CompareString(monitoringByte, "Y", TextCompare: false) != 0 & Operators.CompareString(monitoringByte, "N", TextCompare: false) != 0)
							{
								readError = true;
								errorText += "Error in call monitoring byte.";
							}
						}
						catch (Exception)
						{
							// Any exception during validation counts as a read error and adds a
							// fixed note to the error text.
							readError = true;
							errorText += "!Exception thrown! Unable to read response.";
						}
						// With a valid reply, xLoadReady (set by the code that sent the request)
						// decides how much is loaded: "sync", "groupRouting", "all" or
						// "networkSettings".
						if (!readError)
						{
							Mod1.loadSyncError = false;
							string xLoadReady = Mod1.xLoadReady;
							if (Operators.CompareString(xLoadReady, "sync", TextCompare: false) == 0)
							{
								// "sync" refreshes serial, firmware, voice channels, clock and
								// group routing, and fills most settings' old values without
								// touching now, sent or received.
								Mod1.xLoadReady = "none";
								string serialHex = "";
								// Formats the slData[0] bytes as hex grouped 2-6-2-rest, so six
								// bytes 0A 12 34 56 07 FF give "0A-123456-07-FF". Fewer than five
								// bytes make the Substring calls throw.
								for (int i = Mod1.slData[0].address; i <= Mod1.slData[0].address + Mod1.slData[0].length - 1; i++)
								{
									int serialByte = messageBytes[i];
									string hexByte = Conversion.Hex(serialByte);
									if (hexByte.Length == 0)
									{
										hexByte = "00";
									}
									if (hexByte.Length == 1)
									{
										hexByte = "0" + hexByte;
									}
									serialHex += hexByte;
								}
								string unitSerial = serialHex.Substring(0, 2);
								unitSerial += "-";
								unitSerial += serialHex.Substring(2, 6);
								unitSerial += "-";
								unitSerial += serialHex.Substring(8, 2);
								unitSerial += "-";
								unitSerial += serialHex.Substring(10, serialHex.Length - 10);
								setSerialNumber(unitSerial);
								string firmwareVersion = "";
								for (int i = Mod1.slData[3].address; i <= Mod1.slData[3].address + Mod1.slData[3].length - 1; i++)
								{
									firmwareVersion += Conversions.ToString(Strings.Chr(messageBytes[i]));
								}
								Mod1.slData[3].old = firmwareVersion;
								// Byte 167 is passed to setFirmwareVersion along with the version
								// text.
								int firmwareVariant = messageBytes[167];
								setFirmwareVersion(firmwareVersion, firmwareVariant);
								setVC(messageBytes[27]);
								// On the first sync only, the values just shown are replaced by
								// placeholders ("?", 2 channels and a masked serial) and the flag
								// is cleared.
								if (Mod1.firstSyncDefaults)
								{
									setFirmwareVersion("?", 1);
									setVC(2);
									setSerialNumber("??-??????-??-??");
									Mod1.firstSyncDefaults = false;
								}
								// The clock bytes are read as hex text here too. In this mode a
								// parse failure zeroes all five values, so the month name becomes
								// "error".
								int dateIndex = 36;
								string monthName = "error";
								string amPm = "AM";
								try
								{
									Mod1.tdYear = Conversions.ToInteger(Conversion.Hex(messageBytes[dateIndex]));
									Mod1.tdMonth = Conversions.ToShort(Conversion.Hex(messageBytes[dateIndex + 1]));
									Mod1.tdDay = Conversions.ToShort(Conversion.Hex(messageBytes[dateIndex + 2]));
									Mod1.tdHours = Conversions.ToShort(Conversion.Hex(messageBytes[dateIndex + 3]));
									Mod1.tdMins = Conversions.ToShort(Conversion.Hex(messageBytes[dateIndex + 4]));
								}
								catch (Exception)
								{
									Mod1.tdYear = 0;
									Mod1.tdMonth = 0;
									Mod1.tdDay = 0;
									Mod1.tdHours = 0;
									Mod1.tdMins = 0;
								}
								switch (Mod1.tdMonth)
								{
								case 1:
									monthName = "January";
									break;
								case 2:
									monthName = "February";
									break;
								case 3:
									monthName = "March";
									break;
								case 4:
									monthName = "April";
									break;
								case 5:
									monthName = "May";
									break;
								case 6:
									monthName = "June";
									break;
								case 7:
									monthName = "July";
									break;
								case 8:
									monthName = "August";
									break;
								case 9:
									monthName = "September";
									break;
								case 10:
									monthName = "October";
									break;
								case 11:
									monthName = "November";
									break;
								case 12:
									monthName = "December";
									break;
								default:
									monthName = "error";
									break;
								}
								// Converts to 12-hour form: 13 becomes 1 PM, 12 stays 12 PM, 0
								// becomes 12 AM, and 1 to 11 stay AM.
								if (Mod1.tdHours > 12)
								{
									amPm = "PM";
									Mod1.tdHours = checked((short)(Mod1.tdHours - 12));
								}
								else if (Mod1.tdHours == 12)
								{
									amPm = "PM";
								}
								else if (Mod1.tdHours == 0)
								{
									amPm = "AM";
									Mod1.tdHours = 12;
								}
								else if (Mod1.tdHours < 12)
								{
									amPm = "AM";
								}
								// Minutes are padded to two digits. The label is the month name,
								// the day, "20" followed by the year value, then hours:minutes and
								// AM or PM.
								string minutesText = Mod1.tdMins.ToString();
								if (minutesText.Length == 1)
								{
									minutesText = "0" + Mod1.tdMins.ToString();
								}
								string dateText = monthName + " " + Mod1.tdDay.ToString() + ", 20" + Mod1.tdYear.ToString() + "        " + Mod1.tdHours.ToString() + ":" + minutesText + " " + amPm;
								setTimeLabel(dateText);
								// Group routing is parsed by a different method depending on
								// IsVertexG.
								if (Mod1.IsVertexG)
								{
									loadGroupRoutingVertexG(messageBytes);
								}
								else
								{
									loadGroupRouting(messageBytes);
								}
								// The main grid is redrawn after routing loads, then the remaining
								// settings are read.
								SetMainDGV();
								string unitNumber = "";
								for (int i = Mod1.slData[2].address; i <= Mod1.slData[2].address + Mod1.slData[2].length - 1; i++)
								{
									unitNumber += Conversions.ToString(Strings.Chr(messageBytes[i]));
								}
								Mod1.slData[2].old = unitNumber;
								string signalFormat = "";
								// Signal format bytes are joined as decimal numbers without
								// separators, so 1 and 12 give "112".
								for (int i = Mod1.slData[19].address; i <= Mod1.slData[19].address + Mod1.slData[19].length - 1; i++)
								{
									signalFormat += messageBytes[i].ToString();
								}
								Mod1.slData[19].old = signalFormat;
								SetSignalFormwatting();
								string dhcpSetting = "Y";
								string unitMac = "";
								byte[] unitIp = new byte[4];
								int unitPort = 0;
								byte[] gatewayIp = new byte[4];
								string gatewayMac = "";
								byte[] dnsIp = new byte[4];
								string sipHostMac = "";
								dhcpSetting = Strings.Chr(messageBytes[Mod1.slData[9].address]).ToString();
								Mod1.slData[9].old = dhcpSetting;
								// The port is two bytes, high then low. High 0x13 and low 0x05
								// give hex "1305", which is 4869. Only the low byte is padded,
								// which suffices because the high byte comes first.
								byte portHigh = messageBytes[Mod1.slData[7].address];
								byte portLow = messageBytes[Mod1.slData[7].address + 1];
								string portHex = Conversion.Hex(portHigh) + Conversion.Hex(portLow).PadLeft(2, '0');
								unitPort = Conversions.ToInteger(Convert.ToInt32(portHex, 16).ToString());
								Mod1.slData[7].old = Conversions.ToString(unitPort);
								for (int i = Mod1.slData[5].address; i <= Mod1.slData[5].address + Mod1.slData[5].length - 1; i++)
								{
									string hexByte = Conversion.Hex(messageBytes[i]);
									if (hexByte.Length == 1)
									{
										hexByte = "0" + hexByte;
									}
									unitMac = unitMac + hexByte + "-";
								}
								// Removes the trailing dash left by the loop.
								unitMac = unitMac.Substring(0, unitMac.Length - 1);
								Mod1.slData[5].old = unitMac;
								for (int i = Mod1.slData[31].address; i <= Mod1.slData[31].address + Mod1.slData[31].length - 1; i++)
								{
									string hexByte = Conversion.Hex(messageBytes[i]);
									if (hexByte.Length == 1)
									{
										hexByte = "0" + hexByte;
									}
									sipHostMac = sipHostMac + hexByte + "-";
								}
								sipHostMac = sipHostMac.Substring(0, sipHostMac.Length - 1);
								Mod1.slData[31].old = sipHostMac;
								for (int i = Mod1.slData[6].address; i <= Mod1.slData[6].address + Mod1.slData[6].length - 1; i++)
								{
									unitIp[i - Mod1.slData[6].address] = messageBytes[i];
								}
								// Four-byte IP fields are stored as dotted decimal text.
								Mod1.slData[6].old = unitIp[0] + "." + unitIp[1] + "." + unitIp[2] + "." + unitIp[3];
								for (int i = Mod1.slData[10].address; i <= Mod1.slData[10].address + Mod1.slData[10].length - 1; i++)
								{
									string hexByte = Conversion.Hex(messageBytes[i]);
									if (hexByte.Length == 1)
									{
										hexByte = "0" + hexByte;
									}
									gatewayMac = gatewayMac + hexByte + "-";
								}
								gatewayMac = gatewayMac.Substring(0, gatewayMac.Length - 1);
								Mod1.slData[10].old = gatewayMac;
								for (int i = Mod1.slData[11].address; i <= Mod1.slData[11].address + Mod1.slData[11].length - 1; i++)
								{
									gatewayIp[i - Mod1.slData[11].address] = messageBytes[i];
								}
								Mod1.slData[11].old = gatewayIp[0] + "." + gatewayIp[1] + "." + gatewayIp[2] + "." + gatewayIp[3];
								for (int i = Mod1.slData[12].address; i <= Mod1.slData[12].address + Mod1.slData[12].length - 1; i++)
								{
									dnsIp[i - Mod1.slData[12].address] = messageBytes[i];
								}
								Mod1.slData[12].old = dnsIp[0] + "." + dnsIp[1] + "." + dnsIp[2] + "." + dnsIp[3];
								byte[] dlstBytes = new byte[6];
								string dlstHex = "";
								for (int i = Mod1.slData[28].address; i <= Mod1.slData[28].address + Mod1.slData[28].length - 1; i++)
								{
									dlstBytes[i - Mod1.slData[28].address] = messageBytes[i];
								}
								// Daylight-saving bytes are joined as unpadded hex, so 3, 1, 2,
								// 11, 1, 1 gives "3121B11".
								for (int i = 0; i <= dlstBytes.Length - 1; i++)
								{
									dlstHex += Conversion.Hex(dlstBytes[i]);
								}
								Mod1.slData[28].old = dlstHex;
								int offsetByte = messageBytes[Mod1.slData[23].address];
								Mod1.slData[23].old = Conversion.Hex(offsetByte);
								// Time server names are read from payload characters at the slData
								// addresses, not from messageBytes.
								string timeServer1 = "";
								for (int i = Mod1.slData[24].address; i <= Mod1.slData[24].address + Mod1.slData[24].length - 1; i++)
								{
									timeServer1 += Conversions.ToString(payload[i]);
								}
								string timeServer2 = "";
								for (int i = Mod1.slData[25].address; i <= Mod1.slData[25].address + Mod1.slData[25].length - 1; i++)
								{
									timeServer2 += Conversions.ToString(payload[i]);
								}
								string timeServer3 = "";
								string timeServer4 = "";
								// Servers 3 and 4 are read and stored only while
								// ThisUnitsFirmwareVersion is below 119.
								if (Operators.ConditionalCompareObjectLess(Mod1.ThisUnitsFirmwareVersion, 119, TextCompare: false))
								{
									for (int i = Mod1.slData[26].address; i <= Mod1.slData[26].address + Mod1.slData[26].length - 1; i++)
									{
										timeServer3 += Conversions.ToString(payload[i]);
									}
									for (int i = Mod1.slData[27].address; i <= Mod1.slData[27].address + Mod1.slData[27].length - 1; i++)
									{
										timeServer4 += Conversions.ToString(payload[i]);
									}
								}
								Mod1.slData[24].old = timeServer1;
								Mod1.slData[25].old = timeServer2;
								if (Operators.ConditionalCompareObjectLess(Mod1.ThisUnitsFirmwareVersion, 119, TextCompare: false))
								{
									Mod1.slData[26].old = timeServer3;
									Mod1.slData[27].old = timeServer4;
								}
								// For firmware above 118, or a Vertex G unit, the
								// leading-character count is read. Non-G units store one less than
								// the raw byte.
								if (Conversions.ToBoolean(Operators.OrObject(Operators.CompareObjectGreater(Mod1.ThisUnitsFirmwareVersion, 118, TextCompare: false), Mod1.IsVertexG)))
								{
									int leadingChars = ((!Mod1.IsVertexG) ? (messageBytes[Mod1.slData[34].address] - 1) : messageBytes[Mod1.slData[34].address]);
									Mod1.slData[34].old = leadingChars.ToString();
								}
								string destinationMode = Conversions.ToString(Strings.Chr(messageBytes[Mod1.slData[15].address]));
								Mod1.slData[15].old = destinationMode;
								byte[] broadcastBytes = new byte[4];
								for (int i = Mod1.slData[13].address; i <= Mod1.slData[13].address + Mod1.slData[13].length - 1; i++)
								{
									broadcastBytes[i - Mod1.slData[13].address] = messageBytes[i];
								}
								Mod1.slData[13].old = broadcastBytes[0] + "." + broadcastBytes[1] + "." + broadcastBytes[2] + "." + broadcastBytes[3];
								string baudRate = Conversions.ToString(Strings.Chr(messageBytes[Mod1.slData[22].address]));
								Mod1.slData[22].old = baudRate;
								byte[] callAccountingBytes = new byte[4];
								for (int i = Mod1.slData[14].address; i <= Mod1.slData[14].address + Mod1.slData[14].length - 1; i++)
								{
									callAccountingBytes[i - Mod1.slData[14].address] = messageBytes[i];
								}
								Mod1.slData[14].old = callAccountingBytes[0] + "." + callAccountingBytes[1] + "." + callAccountingBytes[2] + "." + callAccountingBytes[3];
								string serialFormat = Conversions.ToString(Strings.Chr(messageBytes[Mod1.slData[17].address]));
								Mod1.slData[17].old = serialFormat;
								string streamMode = Conversions.ToString(Strings.Chr(messageBytes[Mod1.slData[18].address]));
								Mod1.slData[18].old = streamMode;
								string outgoingStream = Conversions.ToString(Strings.Chr(messageBytes[Mod1.slData[20].address]));
								Mod1.slData[20].old = outgoingStream;
								string detailedStream = Conversions.ToString(Strings.Chr(messageBytes[Mod1.slData[21].address]));
								Mod1.slData[21].old = detailedStream;
								string dollarStream = Conversions.ToString(Strings.Chr(messageBytes[Mod1.slData[16].address]));
								Mod1.slData[16].old = dollarStream;
								// The byte at slData[8] is also stored minus one.
								int indexSetting = messageBytes[Mod1.slData[8].address] - 1;
								Mod1.slData[8].old = indexSetting.ToString();
								// The monitoring setting and the slData[30] setting get all four
								// slots (old, now, sent, received) set from the unit, and their
								// controls are updated.
								string monitoringSetting = Conversions.ToString(Strings.Chr(messageBytes[Mod1.slData[32].address]));
								Mod1.slData[32].old = monitoringSetting;
								Mod1.slData[32].now = monitoringSetting;
								Mod1.slData[32].sent = monitoringSetting;
								Mod1.slData[32].received = monitoringSetting;
								setMonitoringCkb(monitoringSetting);
								string sipExtraSetting = Conversions.ToString(Strings.Chr(messageBytes[Mod1.slData[30].address]));
								Mod1.slData[30].old = sipExtraSetting;
								Mod1.slData[30].now = sipExtraSetting;
								Mod1.slData[30].sent = sipExtraSetting;
								Mod1.slData[30].received = sipExtraSetting;
								setSipExtra(sipExtraSetting);
								// Buttons are disabled once the sync load is finished.
								disableButtons();
							}
							else if (Operators.CompareString(xLoadReady, "groupRouting", TextCompare: false) == 0)
							{
								// "groupRouting" reloads only the station routing and redraws the
								// main grid.
								Mod1.xLoadReady = "none";
								if (Mod1.IsVertexG)
								{
									loadAllSRVG(messageBytes);
								}
								else
								{
									loadAllSR(messageBytes);
								}
								SetMainDGV();
							}
							else if (Operators.CompareString(xLoadReady, "all", TextCompare: false) == 0)
							{
								// "all" loads everything. It sets all four slots of each setting
								// so that nothing appears changed, and fills each form control.
								Mod1.xLoadReady = "none";
								string firmwareVersion = "";
								for (int i = Mod1.slData[3].address; i <= Mod1.slData[3].address + Mod1.slData[3].length - 1; i++)
								{
									firmwareVersion += Conversions.ToString(Strings.Chr(messageBytes[i]));
								}
								Mod1.slData[3].old = firmwareVersion;
								int firmwareVariant = messageBytes[167];
								setFirmwareVersion(firmwareVersion, firmwareVariant);
								int dateIndex = 36;
								string monthName = "error";
								string amPm = "AM";
								try
								{
									Mod1.tdYear = Conversions.ToInteger(Conversion.Hex(messageBytes[dateIndex]));
									Mod1.tdMonth = Conversions.ToShort(Conversion.Hex(messageBytes[dateIndex + 1]));
									Mod1.tdDay = Conversions.ToShort(Conversion.Hex(messageBytes[dateIndex + 2]));
									Mod1.tdHours = Conversions.ToShort(Conversion.Hex(messageBytes[dateIndex + 3]));
									Mod1.tdMins = Conversions.ToShort(Conversion.Hex(messageBytes[dateIndex + 4]));
								}
								catch (Exception)
								{
									// On a clock parse failure this mode uses fixed fallback
									// values instead of zeros.
									Mod1.tdYear = 2000;
									Mod1.tdMonth = 1;
									Mod1.tdDay = 1;
									Mod1.tdHours = 12;
									Mod1.tdMins = 0;
								}
								switch (Mod1.tdMonth)
								{
								case 1:
									monthName = "January";
									break;
								case 2:
									monthName = "February";
									break;
								case 3:
									monthName = "March";
									break;
								case 4:
									monthName = "April";
									break;
								case 5:
									monthName = "May";
									break;
								case 6:
									monthName = "June";
									break;
								case 7:
									monthName = "July";
									break;
								case 8:
									monthName = "August";
									break;
								case 9:
									monthName = "September";
									break;
								case 10:
									monthName = "October";
									break;
								case 11:
									monthName = "November";
									break;
								case 12:
									monthName = "December";
									break;
								default:
									monthName = "error";
									break;
								}
								if (Mod1.tdHours > 12)
								{
									amPm = "PM";
									Mod1.tdHours = checked((short)(Mod1.tdHours - 12));
								}
								else if (Mod1.tdHours == 12)
								{
									amPm = "PM";
								}
								else if (Mod1.tdHours == 0)
								{
									amPm = "AM";
									Mod1.tdHours = 12;
								}
								else if (Mod1.tdHours < 12)
								{
									amPm = "AM";
								}
								string minutesText = Mod1.tdMins.ToString();
								if (minutesText.Length == 1)
								{
									minutesText = "0" + Mod1.tdMins.ToString();
								}
								string dateText = monthName + " " + Mod1.tdDay.ToString() + ", 20" + Mod1.tdYear.ToString() + "        " + Mod1.tdHours.ToString() + ":" + minutesText + " " + amPm;
								setTimeLabel(dateText);
								if (Mod1.IsVertexG)
								{
									loadAllSRVG(messageBytes);
								}
								else
								{
									loadAllSR(messageBytes);
								}
								// The grid is redrawn after the station routing load, before
								// serial, unit and network values are shown.
								SetMainDGV();
								string serialHex = "";
								for (int i = Mod1.slData[0].address; i <= Mod1.slData[0].address + Mod1.slData[0].length - 1; i++)
								{
									int serialByte = messageBytes[i];
									string hexByte = Conversion.Hex(serialByte);
									if (hexByte.Length == 0)
									{
										hexByte = "00";
									}
									if (hexByte.Length == 1)
									{
										hexByte = "0" + hexByte;
									}
									serialHex += hexByte;
								}
								string unitSerial = serialHex.Substring(0, 2);
								unitSerial += "-";
								unitSerial += serialHex.Substring(2, 6);
								unitSerial += "-";
								unitSerial += serialHex.Substring(8, 2);
								unitSerial += "-";
								unitSerial += serialHex.Substring(10, serialHex.Length - 10);
								setSerialNumber(unitSerial);
								firmwareVersion = "";
								for (int i = Mod1.slData[3].address; i <= Mod1.slData[3].address + Mod1.slData[3].length - 1; i++)
								{
									firmwareVersion += Conversions.ToString(Strings.Chr(messageBytes[i]));
								}
								Mod1.slData[3].old = firmwareVersion;
								// The second firmware display uses byte 201 as the variant, after
								// the earlier call that used byte 167.
								firmwareVariant = messageBytes[201];
								setFirmwareVersion(firmwareVersion, firmwareVariant);
								setVC(messageBytes[27]);
								string unitNumber = "";
								for (int i = Mod1.slData[2].address; i <= Mod1.slData[2].address + Mod1.slData[2].length - 1; i++)
								{
									unitNumber += Conversions.ToString(Strings.Chr(messageBytes[i]));
								}
								// From here on, each value is copied into now, old, sent and
								// received, so a later write only differs where the user edits.
								Mod1.slData[2].now = unitNumber;
								Mod1.slData[2].old = unitNumber;
								Mod1.slData[2].sent = unitNumber;
								Mod1.slData[2].received = unitNumber;
								setUnitNumber(unitNumber);
								string signalFormat = "";
								for (int i = Mod1.slData[19].address; i <= Mod1.slData[19].address + Mod1.slData[19].length - 1; i++)
								{
									signalFormat += messageBytes[i].ToString();
								}
								Mod1.slData[19].now = signalFormat;
								Mod1.slData[19].old = signalFormat;
								Mod1.slData[19].sent = signalFormat;
								Mod1.slData[19].received = signalFormat;
								SetSignalFormwatting();
								string dhcpSetting = "Y";
								string unitMac = "";
								byte[] unitIp = new byte[4];
								int unitPort = 0;
								byte[] gatewayIp = new byte[4];
								string gatewayMac = "";
								byte[] dnsIp = new byte[4];
								string sipHostMac = "";
								string dnsText = "";
								dhcpSetting = Strings.Chr(messageBytes[Mod1.slData[9].address]).ToString();
								Mod1.slData[9].now = dhcpSetting;
								Mod1.slData[9].old = dhcpSetting;
								Mod1.slData[9].sent = dhcpSetting;
								Mod1.slData[9].received = dhcpSetting;
								for (int i = Mod1.slData[5].address; i <= Mod1.slData[5].address + Mod1.slData[5].length - 1; i++)
								{
									string hexByte = Conversion.Hex(messageBytes[i]);
									if (hexByte.Length == 1)
									{
										hexByte = "0" + hexByte;
									}
									unitMac = unitMac + hexByte + "-";
								}
								unitMac = unitMac.Substring(0, unitMac.Length - 1);
								byte portHigh = messageBytes[Mod1.slData[7].address];
								byte portLow = messageBytes[Mod1.slData[7].address + 1];
								string portHex = Conversion.Hex(portHigh) + Conversion.Hex(portLow).PadLeft(2, '0');
								unitPort = Conversions.ToInteger(Convert.ToInt32(portHex, 16).ToString());
								Mod1.slData[7].now = Conversions.ToString(unitPort);
								Mod1.slData[7].old = Conversions.ToString(unitPort);
								Mod1.slData[7].sent = Conversions.ToString(unitPort);
								Mod1.slData[7].received = Conversions.ToString(unitPort);
								for (int i = Mod1.slData[6].address; i <= Mod1.slData[6].address + Mod1.slData[6].length - 1; i++)
								{
									unitIp[i - Mod1.slData[6].address] = messageBytes[i];
								}
								string unitIpText = unitIp[0] + "." + unitIp[1] + "." + unitIp[2] + "." + unitIp[3];
								Mod1.slData[6].now = unitIpText;
								Mod1.slData[6].old = unitIpText;
								Mod1.slData[6].sent = unitIpText;
								Mod1.slData[6].received = unitIpText;
								for (int i = Mod1.slData[10].address; i <= Mod1.slData[10].address + Mod1.slData[10].length - 1; i++)
								{
									string hexByte = Conversion.Hex(messageBytes[i]);
									if (hexByte.Length == 1)
									{
										hexByte = "0" + hexByte;
									}
									gatewayMac = gatewayMac + hexByte + "-";
								}
								gatewayMac = gatewayMac.Substring(0, gatewayMac.Length - 1);
								Mod1.slData[10].now = gatewayMac;
								Mod1.slData[10].old = gatewayMac;
								Mod1.slData[10].sent = gatewayMac;
								Mod1.slData[10].received = gatewayMac;
								for (int i = Mod1.slData[11].address; i <= Mod1.slData[11].address + Mod1.slData[11].length - 1; i++)
								{
									gatewayIp[i - Mod1.slData[11].address] = messageBytes[i];
								}
								string gatewayIpText = gatewayIp[0] + "." + gatewayIp[1] + "." + gatewayIp[2] + "." + gatewayIp[3];
								Mod1.slData[11].now = gatewayIpText;
								Mod1.slData[11].old = gatewayIpText;
								Mod1.slData[11].sent = gatewayIpText;
								Mod1.slData[11].received = gatewayIpText;
								for (int i = Mod1.slData[31].address; i <= Mod1.slData[31].address + Mod1.slData[31].length - 1; i++)
								{
									string hexByte = Conversion.Hex(messageBytes[i]);
									if (hexByte.Length == 1)
									{
										hexByte = "0" + hexByte;
									}
									sipHostMac = sipHostMac + hexByte + "-";
								}
								sipHostMac = sipHostMac.Substring(0, sipHostMac.Length - 1);
								Mod1.slData[31].now = sipHostMac;
								Mod1.slData[31].old = sipHostMac;
								Mod1.slData[31].sent = sipHostMac;
								Mod1.slData[31].received = sipHostMac;
								for (int i = Mod1.slData[12].address; i <= Mod1.slData[12].address + Mod1.slData[12].length - 1; i++)
								{
									dnsIp[i - Mod1.slData[12].address] = messageBytes[i];
								}
								string dnsIpText = dnsIp[0] + "." + dnsIp[1] + "." + dnsIp[2] + "." + dnsIp[3];
								Mod1.slData[12].now = dnsIpText;
								Mod1.slData[12].old = dnsIpText;
								Mod1.slData[12].sent = dnsIpText;
								Mod1.slData[12].received = dnsIpText;
								dnsText = Mod1.slData[12].old;
								// All network values are pushed to the form together once they
								// have been read.
								SetNetworkSettings(dhcpSetting, unitMac, unitIp, Conversions.ToString(unitPort), gatewayMac, gatewayIp, sipHostMac, dnsText);
								byte[] dlstBytes = new byte[6];
								string dlstHex = "";
								for (int i = Mod1.slData[28].address; i <= Mod1.slData[28].address + Mod1.slData[28].length - 1; i++)
								{
									dlstBytes[i - Mod1.slData[28].address] = messageBytes[i];
								}
								for (int i = 0; i <= dlstBytes.Length - 1; i++)
								{
									dlstHex += Conversion.Hex(dlstBytes[i]);
								}
								Mod1.slData[28].old = dlstHex;
								Mod1.slData[28].now = dlstHex;
								Mod1.slData[28].sent = dlstHex;
								Mod1.slData[28].received = dlstHex;
								// Six zero bytes give "000000", which is passed to setDLST as off;
								// any other value is passed as on.
								bool dlstEnabled = Operators.CompareString(dlstHex, "000000", TextCompare: false) != 0;
								setDLST(dlstEnabled, dlstBytes[0], dlstBytes[1], dlstBytes[2], dlstBytes[3], dlstBytes[4], dlstBytes[5]);
								int offsetByte = messageBytes[Mod1.slData[23].address];
								Mod1.slData[23].old = Conversion.Hex(offsetByte);
								bool offsetNegative = false;
								if (offsetByte > 128)
								{
									offsetNegative = true;
									offsetByte -= 128;
								}
								else
								{
									offsetNegative = false;
								}
								double offsetQuarterHours = (double)offsetByte / 4.0;
								double offsetMinutes = offsetQuarterHours - decimal.ToInt32(new decimal(offsetQuarterHours));
								int offsetHours = checked((int)Math.Round(offsetQuarterHours - offsetMinutes));
								offsetMinutes *= 60.0;
								if (offsetNegative)
								{
									offsetHours = -offsetHours;
								}
								// myTimeZones entries 0 to 30 are searched for the same hours and
								// minutes. A match selects that list item; otherwise the offset is
								// shown as a manual entry.
								bool zoneFound = false;
								int zoneIndex = 0;
								do
								{
									if (Mod1.myTimeZones[zoneIndex].offsetHrs == offsetHours & Mod1.myTimeZones[zoneIndex].offsetMins == offsetMinutes)
									{
										zoneFound = true;
										SetTimeOffsetList(zoneIndex);
										break;
									}
									zoneIndex++;
								}
								while (zoneIndex <= 30);
								if (zoneFound)
								{
									SetTOListAsTrue();
								}
								else
								{
									SetTOEnterAsTrue(offsetHours, checked((int)Math.Round(offsetMinutes)));
								}
								string timeServer1 = "";
								for (int i = Mod1.slData[24].address; i <= Mod1.slData[24].address + Mod1.slData[24].length - 1; i++)
								{
									timeServer1 += Conversions.ToString(payload[i]);
								}
								string timeServer2 = "";
								for (int i = Mod1.slData[25].address; i <= Mod1.slData[25].address + Mod1.slData[25].length - 1; i++)
								{
									timeServer2 += Conversions.ToString(payload[i]);
								}
								string timeServer3 = "";
								string timeServer4 = "";
								if (Operators.ConditionalCompareObjectLess(Mod1.ThisUnitsFirmwareVersion, 119, TextCompare: false))
								{
									for (int i = Mod1.slData[26].address; i <= Mod1.slData[26].address + Mod1.slData[26].length - 1; i++)
									{
										timeServer3 += Conversions.ToString(payload[i]);
									}
									for (int i = Mod1.slData[27].address; i <= Mod1.slData[27].address + Mod1.slData[27].length - 1; i++)
									{
										timeServer4 += Conversions.ToString(payload[i]);
									}
								}
								Mod1.slData[24].now = timeServer1;
								Mod1.slData[24].old = timeServer1;
								Mod1.slData[24].sent = timeServer1;
								Mod1.slData[24].received = timeServer1;
								Mod1.slData[25].now = timeServer2;
								Mod1.slData[25].old = timeServer2;
								Mod1.slData[25].sent = timeServer2;
								Mod1.slData[25].received = timeServer2;
								if (Operators.ConditionalCompareObjectLess(Mod1.ThisUnitsFirmwareVersion, 119, TextCompare: false))
								{
									Mod1.slData[26].now = timeServer3;
									Mod1.slData[26].old = timeServer3;
									Mod1.slData[26].sent = timeServer3;
									Mod1.slData[26].received = timeServer3;
									Mod1.slData[27].now = timeServer4;
									Mod1.slData[27].old = timeServer4;
									Mod1.slData[27].sent = timeServer4;
									Mod1.slData[27].received = timeServer4;
								}
								setTimeServers(timeServer1, timeServer2, timeServer3, timeServer4);
								if (Conversions.ToBoolean(Operators.OrObject(Operators.CompareObjectGreater(Mod1.ThisUnitsFirmwareVersion, 118, TextCompare: false), Mod1.IsVertexG)))
								{
									// Negative counts, which come from a raw byte of 0 on non-G
									// units, are clamped to 0.
									int leadingChars = ((!Mod1.IsVertexG) ? (messageBytes[Mod1.slData[34].address] - 1) : messageBytes[Mod1.slData[34].address]);
									if (leadingChars < 0)
									{
										leadingChars = 0;
									}
									Mod1.slData[34].now = leadingChars.ToString();
									Mod1.slData[34].old = leadingChars.ToString();
									Mod1.slData[34].sent = leadingChars.ToString();
									Mod1.slData[34].received = leadingChars.ToString();
									setLeadingChars(leadingChars);
								}
								string destinationMode = Conversions.ToString(Strings.Chr(messageBytes[Mod1.slData[15].address]));
								Mod1.slData[15].now = destinationMode;
								Mod1.slData[15].old = destinationMode;
								Mod1.slData[15].sent = destinationMode;
								Mod1.slData[15].received = destinationMode;
								byte[] broadcastBytes = new byte[4];
								for (int i = Mod1.slData[13].address; i <= Mod1.slData[13].address + Mod1.slData[13].length - 1; i++)
								{
									broadcastBytes[i - Mod1.slData[13].address] = messageBytes[i];
								}
								string broadcastText = broadcastBytes[0] + "." + broadcastBytes[1] + "." + broadcastBytes[2] + "." + broadcastBytes[3];
								Mod1.slData[13].now = broadcastText;
								Mod1.slData[13].old = broadcastText;
								Mod1.slData[13].sent = broadcastText;
								Mod1.slData[13].received = broadcastText;
								string baudRate = Conversions.ToString(Strings.Chr(messageBytes[Mod1.slData[22].address]));
								Mod1.slData[22].now = baudRate;
								Mod1.slData[22].old = baudRate;
								Mod1.slData[22].sent = baudRate;
								Mod1.slData[22].received = baudRate;
								byte[] callAccountingBytes = new byte[4];
								for (int i = Mod1.slData[14].address; i <= Mod1.slData[14].address + Mod1.slData[14].length - 1; i++)
								{
									callAccountingBytes[i - Mod1.slData[14].address] = messageBytes[i];
								}
								string callAccountingText = callAccountingBytes[0] + "." + callAccountingBytes[1] + "." + callAccountingBytes[2] + "." + callAccountingBytes[3];
								Mod1.slData[14].now = callAccountingText;
								Mod1.slData[14].old = callAccountingText;
								Mod1.slData[14].sent = callAccountingText;
								Mod1.slData[14].received = callAccountingText;
								string serialFormat = Conversions.ToString(Strings.Chr(messageBytes[Mod1.slData[17].address]));
								Mod1.slData[17].now = serialFormat;
								Mod1.slData[17].old = serialFormat;
								Mod1.slData[17].sent = serialFormat;
								Mod1.slData[17].received = serialFormat;
								string streamMode = Conversions.ToString(Strings.Chr(messageBytes[Mod1.slData[18].address]));
								Mod1.slData[18].now = streamMode;
								Mod1.slData[18].old = streamMode;
								Mod1.slData[18].sent = streamMode;
								Mod1.slData[18].received = streamMode;
								string outgoingStream = Conversions.ToString(Strings.Chr(messageBytes[Mod1.slData[20].address]));
								Mod1.slData[20].now = outgoingStream;
								Mod1.slData[20].old = outgoingStream;
								Mod1.slData[20].sent = outgoingStream;
								Mod1.slData[20].received = outgoingStream;
								string detailedStream = Conversions.ToString(Strings.Chr(messageBytes[Mod1.slData[21].address]));
								Mod1.slData[21].now = detailedStream;
								Mod1.slData[21].old = detailedStream;
								Mod1.slData[21].sent = detailedStream;
								Mod1.slData[21].received = detailedStream;
								string dollarStream = Conversions.ToString(Strings.Chr(messageBytes[Mod1.slData[16].address]));
								Mod1.slData[16].now = dollarStream;
								Mod1.slData[16].old = dollarStream;
								Mod1.slData[16].sent = dollarStream;
								Mod1.slData[16].received = dollarStream;
								int indexSetting = messageBytes[Mod1.slData[8].address] - 1;
								Mod1.slData[8].now = indexSetting.ToString();
								Mod1.slData[8].old = indexSetting.ToString();
								Mod1.slData[8].sent = indexSetting.ToString();
								Mod1.slData[8].received = indexSetting.ToString();
								// All formatting fields are pushed to the form in one call, with
								// the slData[8] value passed as text.
								setFormats(destinationMode, broadcastBytes, baudRate, callAccountingBytes, serialFormat, streamMode, outgoingStream, detailedStream, dollarStream, Conversions.ToString(indexSetting));
								string monitoringSetting = Conversions.ToString(Strings.Chr(messageBytes[Mod1.slData[32].address]));
								Mod1.slData[32].old = monitoringSetting;
								Mod1.slData[32].now = monitoringSetting;
								Mod1.slData[32].sent = monitoringSetting;
								Mod1.slData[32].received = monitoringSetting;
								setMonitoringCkb(monitoringSetting);
								string sipExtraSetting = Conversions.ToString(Strings.Chr(messageBytes[Mod1.slData[30].address]));
								Mod1.slData[30].old = sipExtraSetting;
								Mod1.slData[30].now = sipExtraSetting;
								Mod1.slData[30].sent = sipExtraSetting;
								Mod1.slData[30].received = sipExtraSetting;
								setSipExtra(sipExtraSetting);
								disableButtons();
							}
							else if (Operators.CompareString(xLoadReady, "networkSettings", TextCompare: false) == 0)
							{
								// "networkSettings" updates only the old values of the network
								// fields and leaves xLoadReady unchanged.
								string dhcpSetting = "Y";
								string unitMac = "";
								byte[] unitIp = new byte[4];
								int unitPort = 0;
								byte[] gatewayIp = new byte[4];
								string gatewayMac = "";
								byte[] dnsIp = new byte[4];
								string sipHostMac = "";
								dhcpSetting = Strings.Chr(messageBytes[Mod1.slData[9].address]).ToString();
								Mod1.slData[9].old = dhcpSetting;
								for (int i = Mod1.slData[5].address; i <= Mod1.slData[5].address + Mod1.slData[5].length - 1; i++)
								{
									string hexByte = Conversion.Hex(messageBytes[i]);
									if (hexByte.Length == 1)
									{
										hexByte = "0" + hexByte;
									}
									unitMac = unitMac + hexByte + "-";
								}
								unitMac = unitMac.Substring(0, unitMac.Length - 1);
								Mod1.slData[5].old = unitMac;
								byte portHigh = messageBytes[Mod1.slData[7].address];
								byte portLow = messageBytes[Mod1.slData[7].address + 1];
								string portHex = Conversion.Hex(portHigh) + Conversion.Hex(portLow).PadLeft(2, '0');
								unitPort = Conversions.ToInteger(Convert.ToInt32(portHex, 16).ToString());
								Mod1.slData[7].old = Conversions.ToString(unitPort);
								for (int i = Mod1.slData[6].address; i <= Mod1.slData[6].address + Mod1.slData[6].length - 1; i++)
								{
									unitIp[i - Mod1.slData[6].address] = messageBytes[i];
								}
								Mod1.slData[6].old = unitIp[0] + "." + unitIp[1] + "." + unitIp[2] + "." + unitIp[3];
								for (int i = Mod1.slData[10].address; i <= Mod1.slData[10].address + Mod1.slData[10].length - 1; i++)
								{
									string hexByte = Conversion.Hex(messageBytes[i]);
									if (hexByte.Length == 1)
									{
										hexByte = "0" + hexByte;
									}
									gatewayMac = gatewayMac + hexByte + "-";
								}
								gatewayMac = gatewayMac.Substring(0, gatewayMac.Length - 1);
								Mod1.slData[10].old = gatewayMac;
								for (int i = Mod1.slData[31].address; i <= Mod1.slData[31].address + Mod1.slData[31].length - 1; i++)
								{
									string hexByte = Conversion.Hex(messageBytes[i]);
									if (hexByte.Length == 1)
									{
										hexByte = "0" + hexByte;
									}
									sipHostMac = sipHostMac + hexByte + "-";
								}
								sipHostMac = sipHostMac.Substring(0, sipHostMac.Length - 1);
								Mod1.slData[31].old = sipHostMac;
								for (int i = Mod1.slData[11].address; i <= Mod1.slData[11].address + Mod1.slData[11].length - 1; i++)
								{
									gatewayIp[i - Mod1.slData[11].address] = messageBytes[i];
								}
								Mod1.slData[11].old = gatewayIp[0] + "." + gatewayIp[1] + "." + gatewayIp[2] + "." + gatewayIp[3];
								for (int i = Mod1.slData[12].address; i <= Mod1.slData[12].address + Mod1.slData[12].length - 1; i++)
								{
									dnsIp[i - Mod1.slData[12].address] = messageBytes[i];
								}
								Mod1.slData[12].old = dnsIp[0] + "." + dnsIp[1] + "." + dnsIp[2] + "." + dnsIp[3];
								// While a local unit is in use, boxIP becomes the limited
								// broadcast address.
								if (Mod1.usingLocalUnit)
								{
									Mod1.boxIP = "255.255.255.255";
								}
							}
							else
							{
								// Any other xLoadReady value, including "none", loads nothing from
								// this reply.
								Debug.WriteLine("Response with no 'settingThis' set. Could be reboot.");
							}
						}
						else
						{
							// A failed validation writes the raw bytes to the read error log.
							// Unless the fault was in the date, the connection is marked down and
							// loadSyncError is set.
							writeReadError(bytesOnly);
							if (!dateError)
							{
								Mod1.overallConnected = false;
								Mod1.loadSyncError = true;
							}
						}
					}
					else if (Operators.CompareString(Mod1.settingThis, "TDS1", TextCompare: false) == 0 | Operators.CompareString(Mod1.settingThis, "TDS2", TextCompare: false) == 0 | Operators.CompareString(Mod1.settingThis, "TDS3", TextCompare: false) == 0 | Operators.CompareString(Mod1.settingThis, "TDS4", TextCompare: false) == 0 | Operators.CompareString(Mod1.settingThis, "stationRouting", TextCompare: false) == 0 | Operators.CompareString(Mod1.settingThis, "voiceChannelChange", TextCompare: false) == 0 | Operators.CompareString(Mod1.settingThis, "dumpSettings", TextCompare: false) == 0)
					{
						// Long replies for these settings are write echoes, not settings blocks.
						processSetting = true;
					}
				}
				if (processSetting)
				{
					// A dump start is confirmed only when every byte from 21 onward equals
					// dumpStartArray at the same offset. A packet with nothing after the header
					// leaves the flag false, so the dump is recorded as stopped.
					if (Operators.CompareString(Mod1.settingThis, "startingDump", TextCompare: false) == 0)
					{
						bool dumpStarted = false;
						for (int i = 21; i <= bytesOnly.Length - 1; i++)
						{
							if (bytesOnly[i] != Mod1.dumpStartArray[i - 21])
							{
								dumpStarted = false;
								break;
							}
							dumpStarted = true;
						}
						if (dumpStarted)
						{
							Mod1.dumpStopped = false;
							Mod1.settingThis = "none";
						}
						else
						{
							Mod1.dumpStopped = true;
						}
					}
					// A dump stop is confirmed only when every byte from 21 onward is zero.
					// settingThis stays set until a confirming reply arrives.
					if (Operators.CompareString(Mod1.settingThis, "stoppingDump", TextCompare: false) == 0)
					{
						bool dumpEnded = false;
						for (int i = 21; i <= bytesOnly.Length - 1; i++)
						{
							if (bytesOnly[i] != 0)
							{
								dumpEnded = false;
								break;
							}
							dumpEnded = true;
						}
						if (dumpEnded)
						{
							Mod1.dumpStopped = true;
							Mod1.settingThis = "none";
						}
						else
						{
							Mod1.dumpStopped = false;
						}
					}
					// The ten bytes after the header are copied into dumpSettingsRecBytes, and
					// dumpSettingsChanged tells other code they are ready.
					if (Operators.CompareString(Mod1.settingThis, "dumpSettings", TextCompare: false) == 0)
					{
						Mod1.dumpSettingsChanged = true;
						int dumpIndex = 0;
						do
						{
							Mod1.dumpSettingsRecBytes[dumpIndex] = messageBytes[dumpIndex + 21];
							dumpIndex++;
						}
						while (dumpIndex <= 9);
						Mod1.overallConnected = true;
						Mod1.settingThis = "none";
					}
					// Station routing echo: the bytes after the header are compared with
					// srDataSent over the shorter of the two lengths, and savedSRData records the
					// result. The copy buffer is one byte longer than bytesOnly, so its tail is
					// zero.
					if (Operators.CompareString(Mod1.settingThis, "stationRouting", TextCompare: false) == 0)
					{
						if (Mod1.mySafeMode)
						{
							Mod1.safeModeSavePassedString += "Station Routing\r";
						}
						Mod1.overallConnected = true;
						Mod1.settingThis = "none";
						byte[] receivedRouting = new byte[bytesOnly.Length + 1];
						for (int i = 21; i <= bytesOnly.Length - 1; i++)
						{
							receivedRouting[i - 21] = bytesOnly[i];
						}
						bool routingMatches = false;
						int compareLength = 0;
						compareLength = ((Mod1.srDataSent.Length > receivedRouting.Length) ? receivedRouting.Length : Mod1.srDataSent.Length);
						for (int i = 0; i <= compareLength - 1; i++)
						{
							if (Mod1.srDataSent[i] != receivedRouting[i])
							{
								routingMatches = false;
								break;
							}
							routingMatches = true;
						}
						if (routingMatches)
						{
							Mod1.savedSRData = true;
						}
						else
						{
							Mod1.savedSRData = false;
						}
					}
					// Six bytes after the header are stored in sixRecievedBytes for the voice
					// channel settings.
					if (Operators.CompareString(Mod1.settingThis, "voiceChannels", TextCompare: false) == 0)
					{
						int channelIndex = 0;
						do
						{
							Mod1.sixRecievedBytes[channelIndex] = messageBytes[channelIndex + 21];
							channelIndex++;
						}
						while (channelIndex <= 5);
						Mod1.overallConnected = true;
						Mod1.settingThis = "none";
					}
					// Byte 22 holds the new voice channel count.
					if (Operators.CompareString(Mod1.settingThis, "voiceChannelChange", TextCompare: false) == 0)
					{
						Mod1.newVoiceChannels = messageBytes[22];
						Mod1.voiceChannelsChanged = true;
						Mod1.overallConnected = true;
						Mod1.settingThis = "none";
					}
					string savedName = "none";
					// For any other setting, slData entries 0 to 60 are searched by name for
					// settingThis. The echoed payload is decoded into received according to its
					// length and the setting's name, then compared with sent.
					if (Operators.CompareString(Mod1.settingThis, "none", TextCompare: false) != 0)
					{
						int settingIndex = 0;
						do
						{
							if (Operators.CompareString(Mod1.slData[settingIndex].name, Mod1.settingThis, TextCompare: false) == 0)
							{
								Mod1.overallConnected = true;
								if (payload.Length == 1)
								{
									// One-character echoes: OPT1 keeps the first byte of the
									// UTF-16 encoding as a decimal number, TIME the hex of packet
									// byte 21, INCR the character code, and any other setting the
									// character itself.
									if (Operators.CompareString(Mod1.slData[settingIndex].name, "TIME", TextCompare: false) == 0 | Operators.CompareString(Mod1.slData[settingIndex].name, "OPT1", TextCompare: false) == 0)
									{
										byte[] payloadBytes = Encoding.Unicode.GetBytes(payload);
										if (Operators.CompareString(Mod1.slData[settingIndex].name, "OPT1", TextCompare: false) == 0)
										{
											Mod1.slData[settingIndex].received = Convert.ToInt32(payloadBytes[0]).ToString();
										}
										else
										{
											byte timeByte = bytesOnly[21];
											Mod1.slData[settingIndex].received = Conversion.Hex(timeByte);
										}
									}
									else if (Operators.CompareString(Mod1.slData[settingIndex].name, "INCR", TextCompare: false) == 0)
									{
										Mod1.slData[settingIndex].received = Conversions.ToString(Convert.ToInt32(payload[0]));
									}
									else
									{
										Mod1.slData[settingIndex].received = payload;
										if (Operators.CompareString(Mod1.slData[settingIndex].name, "STOP", TextCompare: false) == 0)
										{
											setMonitoringCkb(Mod1.slData[settingIndex].received);
										}
									}
									// PRTD echoes are stored as the unpadded hex of each character
									// code.
									if (Operators.CompareString(Mod1.slData[settingIndex].name, "PRTD", TextCompare: false) == 0)
									{
										string receivedHex = "";
										for (int i = 0; i <= payload.Length - 1; i++)
										{
											receivedHex += Conversion.Hex(Convert.ToInt32(payload[i]));
										}
										Mod1.slData[settingIndex].received = receivedHex;
									}
								}
								else if (payload.Length == 2)
								{
									if (Operators.CompareString(Mod1.slData[settingIndex].name, "PRTD", TextCompare: false) == 0)
									{
										string receivedHex = "";
										for (int i = 0; i <= payload.Length - 1; i++)
										{
											receivedHex += Conversion.Hex(Convert.ToInt32(payload[i]));
										}
										Mod1.slData[settingIndex].received = receivedHex;
									}
								}
								else if (payload.Length == 4)
								{
									// Four-character echoes: DNSS, OUT1 and OUT2 become eight hex
									// digits, while UNIP and GTIP become dotted decimal from
									// packet bytes 21 to 24.
									if (Operators.CompareString(Mod1.slData[settingIndex].name, "DNSS", TextCompare: false) == 0 | Operators.CompareString(Mod1.slData[settingIndex].name, "OUT1", TextCompare: false) == 0 | Operators.CompareString(Mod1.slData[settingIndex].name, "OUT2", TextCompare: false) == 0)
									{
										string receivedHex = "";
										string hexByte = "";
										for (int i = 0; i <= payload.Length - 1; i++)
										{
											hexByte = Conversion.Hex(Convert.ToInt32(payload[i]));
											if (hexByte.Length == 1)
											{
												hexByte = "0" + hexByte;
											}
											receivedHex += hexByte;
										}
										Mod1.slData[settingIndex].received = receivedHex;
									}
									else if (Operators.CompareString(Mod1.slData[settingIndex].name, "UNIP", TextCompare: false) == 0 | Operators.CompareString(Mod1.slData[settingIndex].name, "GTIP", TextCompare: false) == 0)
									{
										string receivedIp = Convert.ToInt32(bytesOnly[21]) + "." + Convert.ToInt32(bytesOnly[22]) + "." + Convert.ToInt32(bytesOnly[23]) + "." + Convert.ToInt32(bytesOnly[24]);
										Mod1.slData[settingIndex].received = receivedIp;
									}
								}
								else if (payload.Length == 6 & Operators.CompareString(Mod1.slData[settingIndex].name, "UNIT", TextCompare: false) != 0 & Operators.CompareString(Mod1.slData[settingIndex].name, "DLST", TextCompare: false) != 0)
								{
									// Six-character echoes for GMAC and SIPG become a dashed MAC
									// from packet bytes 21 to 26. UNIT and DLST are excluded here
									// and go to the last branch.
									if (Operators.CompareString(Mod1.slData[settingIndex].name, "GMAC", TextCompare: false) == 0 | Operators.CompareString(Mod1.slData[settingIndex].name, "SIPG", TextCompare: false) == 0)
									{
										string receivedMac = "";
										string hexByte = "";
										int macIndex = 21;
										do
										{
											hexByte = Conversion.Hex(Convert.ToInt32(bytesOnly[macIndex]));
											if (hexByte.Length == 1)
											{
												hexByte = "0" + hexByte;
											}
											receivedMac += hexByte;
											if (macIndex < 26)
											{
												receivedMac += "-";
											}
											macIndex++;
										}
										while (macIndex <= 26);
										Mod1.slData[settingIndex].received = receivedMac;
									}
								}
								else
								{
									// All other lengths: TDS1 to TDS4 keep the text, DLST becomes
									// unpadded hex, and UNIT has its spaces removed.
									if (Operators.CompareString(Mod1.slData[settingIndex].name, "TDS1", TextCompare: false) == 0 | Operators.CompareString(Mod1.slData[settingIndex].name, "TDS2", TextCompare: false) == 0 | Operators.CompareString(Mod1.slData[settingIndex].name, "TDS3", TextCompare: false) == 0 | Operators.CompareString(Mod1.slData[settingIndex].name, "TDS4", TextCompare: false) == 0)
									{
										Mod1.slData[settingIndex].received = payload;
									}
									if (Operators.CompareString(Mod1.slData[settingIndex].name, "DLST", TextCompare: false) == 0)
									{
										string receivedHex = "";
										for (int i = 0; i <= payload.Length - 1; i++)
										{
											receivedHex += Conversion.Hex(Convert.ToInt32(payload[i]));
										}
										Mod1.slData[settingIndex].received = receivedHex;
									}
									if (Operators.CompareString(Mod1.slData[settingIndex].name, "UNIT", TextCompare: false) == 0)
									{
										string receivedUnit = payload.Replace(" ", "");
										Mod1.slData[settingIndex].received = receivedUnit;
									}
								}
								// Each compared setting is traced to the debug output as name,
								// sent and received.
								Debug.WriteLine(Mod1.slData[settingIndex].name + "|s:" + Mod1.slData[settingIndex].sent + "|r:" + Mod1.slData[settingIndex].received);
								savedName = Mod1.slData[settingIndex].name;
								// A PRTD echo of "1A" is treated as "1A2B" before the comparison.
								if (Operators.CompareString(savedName, "PRTD", TextCompare: false) == 0 && Operators.CompareString(Mod1.slData[settingIndex].received, "1A", TextCompare: false) == 0)
								{
									Mod1.slData[settingIndex].received = "1A2B";
								}
								// Each write adds one Success or Failed block to transfersLog. On
								// success outside safe mode, now and old take the received value.
								// savedCorrectly[totalSaves] records the outcome, but failures in
								// safe mode only go to the safe-mode failure text and are not
								// counted.
								if (Operators.CompareString(Mod1.slData[settingIndex].sent, Mod1.slData[settingIndex].received, TextCompare: false) == 0)
								{
									if (Mod1.mySafeMode)
									{
										Mod1.safeModeSavePassedString = Mod1.safeModeSavePassedString + Mod1.slData[settingIndex].detailed + "\r";
									}
									Mod1.transfersLog += "------Success------\r";
									Mod1.transfersLog = Mod1.transfersLog + DateAndTime.Now.ToLongTimeString() + "\r";
									Mod1.transfersLog = Mod1.transfersLog + "Changed:  " + Mod1.slData[settingIndex].detailed + "\r";
									Mod1.transfersLog = Mod1.transfersLog + "Old:  " + Mod1.slData[settingIndex].old + "\r";
									Mod1.transfersLog = Mod1.transfersLog + "Now:  " + Mod1.slData[settingIndex].now + "\r";
									Mod1.transfersLog = Mod1.transfersLog + "Sent:  " + Mod1.slData[settingIndex].sent + "\r";
									Mod1.transfersLog = Mod1.transfersLog + "Recieved:  " + Mod1.slData[settingIndex].received + "\r";
									Mod1.transfersLog += "-------------------\r";
									if (!Mod1.mySafeMode)
									{
										Mod1.slData[settingIndex].now = Mod1.slData[settingIndex].received;
										Mod1.slData[settingIndex].old = Mod1.slData[settingIndex].now;
									}
									Mod1.savedCorrectly[Mod1.totalSaves] = true;
									Mod1.totalSaves++;
								}
								else
								{
									if (Mod1.mySafeMode)
									{
										Mod1.safeModeSaveFailedString = Mod1.safeModeSaveFailedString + Mod1.slData[settingIndex].detailed + "\r";
									}
									Mod1.transfersLog += "-------Failed-------\r";
									Mod1.transfersLog = Mod1.transfersLog + DateAndTime.Now.ToLongTimeString() + "\r";
									Mod1.transfersLog = Mod1.transfersLog + "Changed:  " + Mod1.slData[settingIndex].detailed + "\r";
									Mod1.transfersLog = Mod1.transfersLog + "Old:  " + Mod1.slData[settingIndex].old + "\r";
									Mod1.transfersLog = Mod1.transfersLog + "Now:  " + Mod1.slData[settingIndex].now + "\r";
									Mod1.transfersLog = Mod1.transfersLog + "Sent:  " + Mod1.slData[settingIndex].sent + "\r";
									Mod1.transfersLog = Mod1.transfersLog + "Recieved:  " + Mod1.slData[settingIndex].received + "\r";
									Mod1.transfersLog += "----------------------\r";
									if (!Mod1.mySafeMode)
									{
										Mod1.savedCorrectly[Mod1.totalSaves] = false;
										Mod1.totalSaves++;
									}
								}
								// Only the first setting whose name matches is handled.
								break;
							}
							settingIndex++;
						}
						while (settingIndex <= 60);
						Debug.WriteLine("Total Saved: " + Mod1.totalSaves);
						// settingThis is cleared after this search, whether a setting matched or
						// not.
						Mod1.settingThis = "none";
					}
				}
			}
			catch (Exception ex)
			{
				Interaction.MsgBox("X-command error: " + ex.ToString());
			}
		}
		else if (Operators.CompareString(messagePrefix, "^^", TextCompare: false) == 0)
		{
			// Messages tagged [SR] are also copied to the station routing debug log.
			if (asciiMessage.Contains("[SR]"))
			{
				UpdateSRDebugLog(asciiMessage);
			}
			try
			{
				// "^^Vx" and "^^Id" messages, and any message of 21 ASCII characters or fewer, are
				// skipped. Substring(0, 4) needs at least four characters.
				if (Operators.CompareString(message.Substring(0, 4), "^^Vx", TextCompare: false) != 0 && Operators.CompareString(message.Substring(0, 4), "^^Id", TextCompare: false) != 0 && asciiMessage.Length > 21)
				{
					if (Mod1.rawSIPCapturing)
					{
						// Raw capture skips a packet identical, byte by byte, to the last captured
						// one. A different length always counts as a different packet.
						if (Mod1.rawALL.Count > 0)
						{
							int lastIndex = 0;
							bool samePacket = false;
							bool lengthDiffers = false;
							if (Mod1.rawALL[Mod1.rawALL.Count - 1].Length == bytesOnly.Length)
							{
								lastIndex = bytesOnly.Length - 1;
							}
							else
							{
								lengthDiffers = true;
							}
							if (!lengthDiffers)
							{
								byte[] lastPacket = Mod1.rawALL[Mod1.rawALL.Count - 1].ToArray();
								for (int i = 0; i <= lastIndex; i++)
								{
									if (lastPacket[i] != bytesOnly[i])
									{
										samePacket = false;
										break;
									}
									samePacket = true;
								}
							}
							else
							{
								samePacket = false;
							}
							if (!samePacket)
							{
								try
								{
									Mod1.rawALL.Add(bytesOnly);
									Mod1.rawAllTime.Add(checked((int)Mod1.msStopWatch.ElapsedMilliseconds));
									Mod1.rawTimeStamps.Add(Mod1.getEpocSeconds());
								}
								catch (Exception ex)
								{
									Interaction.MsgBox("Adding to CAPTURE error: " + ex.ToString());
								}
							}
						}
						else
						{
							try
							{
								Mod1.rawALL.Add(bytesOnly);
								Mod1.rawAllTime.Add(checked((int)Mod1.msStopWatch.ElapsedMilliseconds));
								Mod1.rawTimeStamps.Add(Mod1.getEpocSeconds());
							}
							catch (Exception ex)
							{
								Interaction.MsgBox("Adding to CAPTURE error: " + ex.ToString());
							}
						}
					}
					// The payload and the box serial are built the same way as for "~V" replies.
					payload = asciiMessage.Substring(21, asciiMessage.Length - 21);
					serialNumber = "";
					string hexByte = "";
					hexByte += Conversion.Hex(messageBytes[14]);
					if (hexByte.Length == 1)
					{
						hexByte = "0" + hexByte;
					}
					serialNumber += hexByte;
					serialNumber += "-";
					int serialIndex = 15;
					do
					{
						hexByte = Conversion.Hex(messageBytes[serialIndex]);
						if (hexByte.Length == 1)
						{
							hexByte = "0" + hexByte;
						}
						serialNumber += hexByte;
						serialIndex++;
					}
					while (serialIndex <= 17);
					serialNumber += "-";
					serialIndex = 18;
					do
					{
						hexByte = Conversion.Hex(messageBytes[serialIndex]);
						if (hexByte.Length == 1)
						{
							hexByte = "0" + hexByte;
						}
						serialNumber += hexByte;
						if (serialIndex == 18)
						{
							serialNumber += "-";
						}
						serialIndex++;
					}
					while (serialIndex <= 19);
					if (Mod1.rawSIPCapturing)
					{
						try
						{
							// While capturing, every message on this path is also kept as text in
							// the form "serial : payload".
							Mod1.rawCallRecords.Add(serialNumber + " : " + payload);
						}
						catch (Exception)
						{
							Interaction.MsgBox("rawcall adding failed");
						}
					}
					// Call records are lines without "Vertex" or [SR]. Records containing ">" pass
					// the bytes after the header to SetCallRecords; others pass a one-byte array.
					if (!payload.Contains("Vertex") & !asciiMessage.Contains("[SR]"))
					{
						if (payload.Contains(">"))
						{
							// recordData is one byte longer than the data copied into it, so it
							// ends in a zero byte.
							byte[] recordData = new byte[messageBytes.Length - 21 + 1];
							int lastRecordByte = messageBytes.Length - 1;
							for (int i = 21; i <= lastRecordByte; i++)
							{
								recordData[i - 21] = messageBytes[i];
							}
							SetCallRecords(serialNumber, payload, recordData);
						}
						else
						{
							byte[] newData = new byte[1];
							SetCallRecords(serialNumber, payload, newData);
						}
					}
					else if (payload.Contains("Vertex") && payload.Contains("01/01 00:") && !Mod1.servingTime)
					{
						// A Vertex line containing "01/01 00:" triggers serveTime once;
						// servingTime is set first, so repeats of the line do not call it again.
						Mod1.servingTime = true;
						serveTime();
					}
					// Any Vertex line marks boot-up as finished and advances bootCaptureListening
					// from 1 to 2 or from 2 to 3.
					if (payload.Contains("Vertex"))
					{
						Mod1.bootUpFinished = true;
						if (Mod1.bootCaptureListening == 1)
						{
							Mod1.bootCaptureListening = 2;
						}
						else if (Mod1.bootCaptureListening == 2)
						{
							Mod1.bootCaptureListening = 3;
						}
					}
				}
			}
			catch (Exception ex)
			{
				Interaction.MsgBox("Error in adding captured packets: " + ex.ToString());
			}
		}
		else if (Operators.CompareString(messagePrefix, "~P", TextCompare: false) == 0)
		{
			// Port discovery: the two port bytes at slData[7] give the port number, computed as in
			// the settings load, and each new port is added to foundPorts once. Messages too short
			// to hold both bytes are ignored.
			if (messageBytes.Length > Mod1.slData[7].address + 1)
			{
				byte portHigh = messageBytes[Mod1.slData[7].address];
				byte portLow = messageBytes[Mod1.slData[7].address + 1];
				string portHex = Conversion.Hex(portHigh) + Conversion.Hex(portLow).PadLeft(2, '0');
				string foundPort = Convert.ToInt32(portHex, 16).ToString();
				if (!Mod1.foundPorts.Contains(foundPort))
				{
					Mod1.foundPorts.Add(foundPort);
				}
			}
		}
		else if (Operators.CompareString(messagePrefix, "~T", TextCompare: false) == 0)
		{
			// Port test replies are recognised only by their length in bytes. 322, 351 and 385 set
			// p364, p393 and p427; any other length is ignored.
			switch (bytesOnly.Length)
			{
			case 322:
				Mod1.portTest.p364 = true;
				break;
			case 351:
				Mod1.portTest.p393 = true;
				break;
			case 385:
				Mod1.portTest.p427 = true;
				break;
			}
		}
		else
		{
			// Unknown prefixes produce no grid line but still refresh the time label.
			noGridOutput = true;
		}
		try
		{
			string printable = "";
			int charCode = 0;
			// Builds a display copy that keeps characters 33 to 126 and turns everything else,
			// spaces and line breaks included, into ".". For example, "OK 200\r" shows as
			// "OK.200.".
			for (int i = 0; i <= payload.Length - 1; i++)
			{
				charCode = Strings.Asc(payload[i]);
				if (charCode < 127 && charCode > 32)
				{
					printable += Conversions.ToString(payload[i]);
				}
				else
				{
					printable += ".";
				}
			}
			if (!noGridOutput)
			{
				// For "~P" and "~T" messages both the serial and the payload are still "n/a", so
				// the grid gets an "n/a" row.
				SetGridViewText(serialNumber, printable);
			}
		}
		catch (Exception)
		{
			Interaction.MsgBox("Error with RAW window.");
		}
		// The time and date label is refreshed after every message that reaches the end of the
		// method; the early returns skip it.
		setTimeAndDateLabel();
	}
}
