/*
 * Parses fixed-size station records from a received byte buffer into Mod1's record arrays, and
 * applies unit replies to the main form. Both loaders read an entry count at slData[60].address,
 * then clamp it with FitEntryCount so every record read lies inside the buffer and fits both
 * target arrays. They then decode the records that follow the count byte. ResetUnitNumber and
 * RecDCommand re-run themselves through Invoke when called off the UI thread, then update frmMain
 * controls and Mod1 flags.
 */
namespace DraviVia;

using System;
using System.Collections;
using System.Drawing;
using System.Runtime.CompilerServices;
using System.Windows.Forms;
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;

public partial class LogWindow : Form
{
    /// <summary>
    /// Counts the records that can be read in full: record n's last read byte is at firstRecord +
    /// n*recordSize + lastByte and must be below dataLength. With firstRecord 1, recordSize 20,
    /// lastByte 20 and a 60-byte buffer, records 0 and 1 end at 21 and 41, and record 2 would end
    /// at 61, so at most 2 fit.
    /// </summary>
    private static byte FitEntryCount(int count, int dataLength, int firstRecord, int recordSize, int lastByte, int capacity)
    {
        var fit = 0;
        while (fit < count && fit < capacity && firstRecord + fit * recordSize + lastByte < dataLength)
            fit++;
        return (byte)fit;
    }

    /// <summary>
    /// Each record is 20 bytes: a 10-byte name, 4 address bytes and 6 MAC bytes. lastByte is 20
    /// rather than 19 because the MAC loop reads one byte past the record.
    /// </summary>
    private void loadAllSRVG(byte[] receivedBytes)
    {
        var countAddress = Mod1.slData[60].address;
        // A count address past the buffer gives zero entries, so the loop never runs.
        var count = countAddress < receivedBytes.Length ? receivedBytes[countAddress] : (byte)0;
        count = FitEntryCount(count, receivedBytes.Length, countAddress + 1, 20, 20,
            Math.Min(Mod1.VGgrData.Length, Mod1.VGgrDataOld.Length));
        // Only slots below the new count are rewritten; later slots keep their earlier contents.
        Mod1.VGgrEntries = count;
        var i = Mod1.slData[60].address + 1;

        for (var j = 0; j <= count - 1; j++)
        {
            var str = "";
            for (var k = i; k <= i + 9; k++)
                str += Conversions.ToString(Strings.Chr(receivedBytes[k]));

            i = i + 10;

            // The name is cut at its first NUL char; with none, all 10 chars stay.
            var end1 = false;
            var end1Pos = 0;
            for (var k = 0; k <= 9; k++)
                if (str[k] == 0)
                {
                    end1 = true;
                    end1Pos = k;
                    break;
                }

            if (end1)
                str = str.Substring(0, end1Pos);

            var comIP = "";
            for (var k = i; k <= i + (4 - 1); k++)
                comIP = comIP + receivedBytes[k] + ".";

            i += 4;
            comIP = comIP.Substring(0, comIP.Length - 1);

            var phoneMAC = "";
            // Seven bytes are read while i advances by only 6. Trimming 4 chars drops the seventh
            // byte and the final dash, taking 21 chars down to 17, like "00-1A-2B-3C-4D-5E". Hex
            // gives no leading zero, so 0x0A is padded to "0A".
            for (var k = i; k <= i + 6; k++)
            {
                var byteString = Conversion.Hex(receivedBytes[k]);
                if (byteString.Length == 1)
                    byteString = "0" + byteString;

                phoneMAC = phoneMAC + byteString + "-";
            }

            i = i + 6;
            phoneMAC = phoneMAC.Substring(0, phoneMAC.Length - 4);

            Mod1.VGgrData[j].stationName = str;
            Mod1.VGgrData[j].comIP = comIP;
            Mod1.VGgrData[j].phoneMAC = phoneMAC;

            // The Old arrays receive the same values, so both copies match right after loading.
            Mod1.VGgrDataOld[j].stationName = str;
            Mod1.VGgrDataOld[j].comIP = comIP;
            Mod1.VGgrDataOld[j].phoneMAC = phoneMAC;
        }
    }

    /// <summary>
    /// Records here are 35 bytes: a 10-byte name, 4 address bytes, 6 MAC bytes and a 15-byte id.
    /// The id's last byte sits at offset 34 (10+4+6+14).
    /// </summary>
    private void loadAllSR(byte[] receivedBytes)
    {
        var countAddress = Mod1.slData[60].address;
        var count = countAddress < receivedBytes.Length ? receivedBytes[countAddress] : (byte)0;
        count = FitEntryCount(count, receivedBytes.Length, countAddress + 1, 35, 34,
            Math.Min(Mod1.grData.Length, Mod1.grDataOld.Length));
        Mod1.grEntries = count;
        var i = Mod1.slData[60].address + 1;

        for (var j = 0; j <= count - 1; j++)
        {
            var str = "";
            for (var k = i; k <= i + 9; k++)
                str += Conversions.ToString(Strings.Chr(receivedBytes[k]));

            i = i + 10;

            var end1 = false;
            var end1Pos = 0;
            for (var k = 0; k <= 9; k++)
                if (str[k] == 0)
                {
                    end1 = true;
                    end1Pos = k;
                    break;
                }

            if (end1)
                str = str.Substring(0, end1Pos);

            var comIP = "";
            for (var k = i; k <= i + (4 - 1); k++)
                comIP = comIP + receivedBytes[k] + ".";

            i += 4;
            comIP = comIP.Substring(0, comIP.Length - 1);

            var phoneMAC = "";
            for (var k = i; k <= i + 6; k++)
            {
                var byteString = Conversion.Hex(receivedBytes[k]);
                if (byteString.Length == 1)
                    byteString = "0" + byteString;

                phoneMAC = phoneMAC + byteString + "-";
            }

            // i now points at the first id byte, which the MAC loop read as its seventh byte and
            // then trimmed. The id is then cut at its first NUL, like the name.
            i = i + 6;
            phoneMAC = phoneMAC.Substring(0, phoneMAC.Length - 4);

            var phoneID = "";
            for (var k = i; k <= i + 14; k++)
                phoneID += Conversions.ToString(Strings.Chr(receivedBytes[k]));

            i = i + 15;

            var end2 = false;
            var end2Pos = 0;
            for (var k = 0; k <= 14; k++)
                if (phoneID[k] == 0)
                {
                    end2 = true;
                    end2Pos = k;
                    break;
                }

            if (end2)
                phoneID = phoneID.Substring(0, end2Pos);

            Mod1.grData[j].stationName = str;
            Mod1.grData[j].comIP = comIP;
            Mod1.grData[j].phoneMAC = phoneMAC;
            Mod1.grData[j].phoneID = phoneID;

            Mod1.grDataOld[j].stationName = str;
            Mod1.grDataOld[j].comIP = comIP;
            Mod1.grDataOld[j].phoneMAC = phoneMAC;
            Mod1.grDataOld[j].phoneID = phoneID;
        }
    }

    public void ResetUnitNumber()
    {
        // Off the UI thread, the method re-runs itself there; Invoke blocks until that run
        // finishes.
        if (InvokeRequired)
        {
            var d = new ResetUnitNumberCallback(ResetUnitNumber);
            Invoke(d);
        }
        else
        {
            My.MyProject.Forms.frmMain.tbUnitNumber.Text = "000001";
            // The command goes out on its own connect, send and disconnect cycle. The reload
            // through the load button handler runs only after waitFor(1000) returns.
            Mod1.udpConnect("", "");
            Mod1.udpSendMessage("^^VxWUNIT000001");
            Mod1.udpDisconnect();
            Mod1.waitFor(1000);
            My.MyProject.Forms.frmMain.btLoadFromUnit_Click(new object(), new EventArgs());
        }
    }

    public void RecDCommand(byte highByte, byte lowByte)
    {
        if (InvokeRequired)
        {
            var d = new RecDCommandCallback(RecDCommand);
            Invoke(d, highByte, lowByte);
        }
        else
        {
            My.MyProject.Forms.frmMain.panDCommand.Visible = true;
            My.MyProject.Forms.frmMain.Label12.Text = "Updated: " + DateAndTime.Now.ToShortTimeString();
            Mod1.AmberDipsFirmware = true;

            // BitArray numbers bits from the lowest bit of the first byte, so bits 0–7 come from
            // lowByte and 8–15 from highByte.
            var bits = new byte[] { lowByte, highByte };
            var bArray = new BitArray(bits);
            // The two negations cancel, so each d is 1 when its bit is set and 0 otherwise.
            var d0 = -(bArray.Get(0) ? 1 : 0) * -1;
            var d1 = -(bArray.Get(1) ? 1 : 0) * -1;
            var d2 = -(bArray.Get(2) ? 1 : 0) * -1;
            var d3 = -(bArray.Get(3) ? 1 : 0) * -1;
            var d4 = -(bArray.Get(4) ? 1 : 0) * -1;
            var d5 = -(bArray.Get(5) ? 1 : 0) * -1;
            var d6 = -(bArray.Get(6) ? 1 : 0) * -1;
            var d7 = -(bArray.Get(7) ? 1 : 0) * -1;
            var d8 = -(bArray.Get(8) ? 1 : 0) * -1;
            var d9 = -(bArray.Get(9) ? 1 : 0) * -1;
            var d10 = -(bArray.Get(10) ? 1 : 0) * -1;
            var d11 = -(bArray.Get(11) ? 1 : 0) * -1;
            var d12 = -(bArray.Get(12) ? 1 : 0) * -1;

            // Bits 4, 5 and 6 set the amber buttons; AmbersLit is true only when all three are
            // set.
            My.MyProject.Forms.frmMain.rbAmber1.Checked = d4 == 1;
            My.MyProject.Forms.frmMain.rbAmber2.Checked = d5 == 1;
            My.MyProject.Forms.frmMain.rbAmber3.Checked = d6 == 1;

            if (My.MyProject.Forms.frmMain.rbAmber1.Checked & My.MyProject.Forms.frmMain.rbAmber2.Checked &
                My.MyProject.Forms.frmMain.rbAmber3.Checked)
            {
                My.MyProject.Forms.frmMain.lbGoodLights.ForeColor = Color.Green;
                Mod1.AmbersLit = true;
            }
            else
            {
                Mod1.AmbersLit = false;
                My.MyProject.Forms.frmMain.lbGoodLights.ForeColor = Color.Red;
            }

            // Bits 3 down to 0 are prepended, so bit 0 ends up leftmost. For lowByte 0x05, bits 0
            // and 2 are set and give "D  U  D  U". Any "U" makes DipsDown false.
            string ds = "";
            var d = "  ";
            if (d3 == 1) d = "D"; else d = "U";
            ds = ds + d;

            d = "  ";
            if (d2 == 1) d = "D"; else d = "U";
            ds = d + "  " + ds;

            d = "  ";
            if (d1 == 1) d = "D"; else d = "U";
            ds = d + "  " + ds;

            d = "  ";
            if (d0 == 1) d = "D"; else d = "U";
            ds = d + "  " + ds;

            My.MyProject.Forms.frmMain.lbDips.Text = ds;
            if (ds.Contains("U"))
            {
                My.MyProject.Forms.frmMain.lbGoodDips.ForeColor = Color.Red;
                Mod1.DipsDown = false;
            }
            else
            {
                My.MyProject.Forms.frmMain.lbGoodDips.ForeColor = Color.Green;
                Mod1.DipsDown = true;
            }

            // The wizard refresh runs last, after the labels and flags above are updated.
            if (My.MyProject.Forms.frmSetupWizard.Visible)
                My.MyProject.Forms.frmSetupWizard.UpdateAmberDips();
        }
    }
}
