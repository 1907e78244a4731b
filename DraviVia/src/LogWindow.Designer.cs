using System;
using System.Drawing;
using System.Windows.Forms;
using CustomControlsDLL;
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;
namespace DraviVia
{
	public partial class LogWindow : Form
	{
		#region ' check for reboot
		public void showErrorView(string message)
		{
			if (InvokeRequired)
			{
				showErrorViewCallback d = new showErrorViewCallback(showErrorView);
				Invoke(d, new object[] { message });
			}
		}
		public void setMonitoringCkb(string monitoring)
		{
			if (InvokeRequired)
			{
				SetMonitoringCkbCallback d = new SetMonitoringCkbCallback(setMonitoringCkb);
				Invoke(d, new object[] { monitoring });
			}
			else if (Operators.CompareString(monitoring, "Y", false) == 0)
			{
				My.MyProject.Forms.frmMain.CallMonitoringToolStripMenuItem.Checked = false;
			}
			else
			{
				My.MyProject.Forms.frmMain.CallMonitoringToolStripMenuItem.Checked = true;
			}
		}
		public void writeReadError(byte[] myBytes)
		{
			if (InvokeRequired)
			{
				writeReadErrorCallback d = new writeReadErrorCallback(writeReadError);
				Invoke(d, new object[] { myBytes });
			}
			else
			{
				if (!System.IO.Directory.Exists(My.MyProject.Computer.FileSystem.SpecialDirectories.MyDocuments + @"\ExampleVendor\VCT\errors"))
					System.IO.Directory.CreateDirectory(My.MyProject.Computer.FileSystem.SpecialDirectories.MyDocuments + @"\ExampleVendor\VCT\errors");
				System.IO.File.WriteAllBytes(My.MyProject.Computer.FileSystem.SpecialDirectories.MyDocuments + @"\ExampleVendor\VCT\errors\xCommandReadError.hex", myBytes);
			}
		}
		public void setSipExtra(string myValue)
		{
			if (InvokeRequired)
			{
				SetSIPExtraCallback d = new SetSIPExtraCallback(setSipExtra);
				Invoke(d, new object[] { myValue });
			}
			else if (Operators.CompareString(myValue, "Y", false) == 0)
			{
				My.MyProject.Forms.frmMain.ckbExtraSipFields.Checked = true;
			}
			else
			{
				My.MyProject.Forms.frmMain.ckbExtraSipFields.Checked = false;
			}
		}
		public void setFormats(string mode, byte[] bcIP, string baud, byte[] caIP, string serialLimitedFormat, string oput, string outbound, string detailed, string leading, string extDigits)
		{
			// mode bcip baud caip serialLimited outputOption outbound detailed
			if (InvokeRequired)
			{
				SetFormatsCallback d = new SetFormatsCallback(setFormats);
				Invoke(d, new object[] { mode, bcIP, baud, caIP, serialLimitedFormat, oput, outbound, detailed, leading, extDigits });
			}
			else
			{
				My.MyProject.Forms.frmMain.ipDestination.Text = (int.Parse(Conversions.ToString(bcIP[0]))).ToString() + "." + (int.Parse(Conversions.ToString(bcIP[1]))).ToString() + "." + (int.Parse(Conversions.ToString(bcIP[2]))).ToString() + "." + (int.Parse(Conversions.ToString(bcIP[3]))).ToString();
				switch (mode)
				{
					case "I":
						My.MyProject.Forms.frmMain.rbBroadcast.Checked = true;
						My.MyProject.Forms.frmMain.ipDestination.Enabled = true;
						My.MyProject.Forms.frmMain.ckbLimitedFormat.Enabled = false;
						break;
                    case "G":
						My.MyProject.Forms.frmMain.rbSR.Checked = true;
						My.MyProject.Forms.frmMain.ipDestination.Enabled = false;
						My.MyProject.Forms.frmMain.ckbLimitedFormat.Enabled = false;
						break;
                    case "S":
						My.MyProject.Forms.frmMain.rbSerial.Checked = true;
						My.MyProject.Forms.frmMain.ipDestination.Enabled = false;
						My.MyProject.Forms.frmMain.ckbLimitedFormat.Enabled = true;
						My.MyProject.Forms.frmMain.rb1200.Enabled = true;
						My.MyProject.Forms.frmMain.rb9600.Enabled = true;
						My.MyProject.Forms.frmMain.rb38400.Enabled = true;
						switch (baud)
						{
							case "1":
								My.MyProject.Forms.frmMain.rb1200.Checked = true;
								break;
							case "3":
								My.MyProject.Forms.frmMain.rb38400.Checked = true;
								break;
                            case "9":
								My.MyProject.Forms.frmMain.rb9600.Checked = true;
								break;
							default:
								Interaction.MsgBox("Error loading baud rate, please retry.");
								break;
						}
						if (Operators.CompareString(serialLimitedFormat, "L", false) == 0)
						{
							My.MyProject.Forms.frmMain.ckbLimitedFormat.Checked = true;
						}
						else
						{
							My.MyProject.Forms.frmMain.ckbLimitedFormat.Checked = false;
						}
						break;
					default:
						Interaction.MsgBox("Load error mode, please retry.");
						break;
				}

				// Call Accounting
				if (!(caIP[0] == 0 & caIP[1] == 0 & caIP[2] == 0 & caIP[3] == 0))
				{
					My.MyProject.Forms.frmMain.ckbCallAccounting.Checked = true;
					My.MyProject.Forms.frmMain.ipCallAccounting.Text = (int.Parse(Conversions.ToString(caIP[0]))).ToString() + "." + (int.Parse(Conversions.ToString(caIP[1]))).ToString() + "." + (int.Parse(Conversions.ToString(caIP[2]))).ToString() + "." + (int.Parse(Conversions.ToString(caIP[3]))).ToString();
				}
				else
				{
					My.MyProject.Forms.frmMain.ckbCallAccounting.Checked = false;
					My.MyProject.Forms.frmMain.ipCallAccounting.Text = "0.0.0.0";
				}

				if (Operators.CompareString(oput, "S", false) == 0)
				{
					My.MyProject.Forms.frmMain.rbDLStart.Checked = true;
				}
				else if (Operators.CompareString(oput, "E", false) == 0)
				{
					My.MyProject.Forms.frmMain.rbDLEnd.Checked = true;
				}
				else
				{
					My.MyProject.Forms.frmMain.rbDLBoth.Checked = true;
				}

				if (Operators.CompareString(outbound, "Y", false) == 0)
				{
					My.MyProject.Forms.frmMain.ckbOutbound.Checked = true;
				}
				else
				{
					My.MyProject.Forms.frmMain.ckbOutbound.Checked = false;
				}
				if (Operators.CompareString(detailed, "Y", false) == 0)
				{
					My.MyProject.Forms.frmMain.ckbDetailed.Checked = true;
				}
				else
				{
					My.MyProject.Forms.frmMain.ckbDetailed.Checked = false;
				}
				if (Operators.CompareString(leading, "Y", false) == 0)
				{
					My.MyProject.Forms.frmMain.ckbDollar.Checked = true;
				}
				else
				{
					My.MyProject.Forms.frmMain.ckbDollar.Checked = false;
				}


				if (Conversions.ToDouble(extDigits) > 0 & Conversions.ToDouble(extDigits) < 7)
				{
					My.MyProject.Forms.frmMain.ndExtDigits.Value = int.Parse(extDigits);
					if (!My.MyProject.Forms.frmMain.ckbCallParking.Checked)
						My.MyProject.Forms.frmMain.ckbExtDigits.Enabled = true;
					My.MyProject.Forms.frmMain.ckbExtDigits.Checked = true;
				}
				else if (Conversions.ToDouble(extDigits) == 0)
				{
					My.MyProject.Forms.frmMain.ndExtDigits.Value = 5;
					My.MyProject.Forms.frmMain.ckbExtDigits.Checked = false;
					My.MyProject.Forms.frmMain.ndExtDigits.Enabled = false;
				}
			}
		}

		public void rebootError()
		{
			if (InvokeRequired)
			{
				RebootErrorCallback d = new RebootErrorCallback(rebootError);
				Invoke(d, new object[] {  });
			}
			else
			{
				// prevent overlapping boxes
				if (Mod1.rebootingFromBadBoot == true)
					return;

				Mod1.rebootingFromBadBoot = true;

				if (My.MyProject.Forms.timerMsgbox.Visible)
					return;

				My.MyProject.Forms.frmMain.btRCCancel.PerformClick();
				Mod1.tMsgBox("An error has occurred on the raw data dump. Please reboot hardware by disconnecting and reconnecting power cord on back of Vertex. Click 'Ok' after power light has become solid. ", false, 100, true, false);
				while (My.MyProject.Forms.timerMsgbox.Visible)
					Application.DoEvents();
			}
		}

		public void disableButtons()
		{
			if (InvokeRequired)
			{
				DisableButtonsCallback d = new DisableButtonsCallback(disableButtons);
				Invoke(d, new object[] { });
			}
			else
			{
				// prevent overlapping work
				if (Mod1.rebootingFromBadBoot == true)
					return;

				// ' toffset
				if (Operators.CompareString(Mod1.slData[23].now, Mod1.slData[23].old, false) == 0)
				{
					My.MyProject.Forms.frmMain.btSetTimeOffset.BackColor = Color.Transparent;
					My.MyProject.Forms.frmMain.btSetTimeOffset.Enabled = false;
				}
				else
				{
					My.MyProject.Forms.frmMain.btSetTimeOffset.BackColor = Color.FromArgb(255, 255, 192);
					My.MyProject.Forms.frmMain.btSetTimeOffset.Enabled = true;
				}
				// Unit
				if (Operators.CompareString(Mod1.slData[2].now, Mod1.slData[2].old, false) == 0)
				{
					My.MyProject.Forms.frmMain.btSetUnitNumber.BackColor = Color.Transparent;
					My.MyProject.Forms.frmMain.btSetUnitNumber.Enabled = false;
				}
				else
				{
					My.MyProject.Forms.frmMain.btSetUnitNumber.BackColor = Color.FromArgb(255, 255, 192);
					My.MyProject.Forms.frmMain.btSetUnitNumber.Enabled = true;
				}
				// dups/sigform/pri dom if dort name
				if (Operators.CompareString(Mod1.slData[19].now, Mod1.slData[19].old, false) == 0)
				{
					My.MyProject.Forms.frmMain.btnSetSigFormat.BackColor = Color.Transparent;
					My.MyProject.Forms.frmMain.btnSetSigFormat.Enabled = false;
					My.MyProject.Forms.frmMain.btnSetDups.BackColor = Color.Transparent;
					My.MyProject.Forms.frmMain.btnSetDups.Enabled = false;
					My.MyProject.Forms.frmMain.btSetDataFormatting.BackColor = Color.Transparent;
					My.MyProject.Forms.frmMain.btSetDataFormatting.Enabled = false;
				}
				else
				{
					My.MyProject.Forms.frmMain.btnSetSigFormat.BackColor = Color.FromArgb(255, 255, 192);
					My.MyProject.Forms.frmMain.btnSetSigFormat.Enabled = true;
					My.MyProject.Forms.frmMain.btnSetDups.BackColor = Color.FromArgb(255, 255, 192);
					My.MyProject.Forms.frmMain.btnSetDups.Enabled = true;
					My.MyProject.Forms.frmMain.btSetDataFormatting.BackColor = Color.FromArgb(255, 255, 192);
					My.MyProject.Forms.frmMain.btSetDataFormatting.Enabled = true;
				}
				// DST
				if (Operators.CompareString(Mod1.slData[28].now, Mod1.slData[28].old, false) == 0)
				{
					My.MyProject.Forms.frmMain.btSetDST.BackColor = Color.Transparent;
					My.MyProject.Forms.frmMain.btSetDST.Enabled = false;
				}
				else
				{
					My.MyProject.Forms.frmMain.btSetDST.BackColor = Color.FromArgb(255, 255, 192);
					My.MyProject.Forms.frmMain.btSetDST.Enabled = true;
				}

				// IP
				if (Operators.CompareString(Mod1.slData[31].now, Mod1.slData[31].old, false) != 0 | Operators.CompareString(Mod1.slData[9].now, Mod1.slData[9].old, false) != 0 | Operators.CompareString(Mod1.slData[6].now, Mod1.slData[6].old, false) != 0 | Operators.CompareString(Mod1.slData[10].now, Mod1.slData[10].old, false) != 0 | Operators.CompareString(Mod1.slData[11].now, Mod1.slData[11].old, false) != 0)
				{
					My.MyProject.Forms.frmMain.btSetIPSettings.Enabled = true;
					My.MyProject.Forms.frmMain.btSetIPSettings.BackColor = Color.FromArgb(255, 255, 192);
				}
				else
				{
					My.MyProject.Forms.frmMain.btSetIPSettings.Enabled = false;
					My.MyProject.Forms.frmMain.btSetIPSettings.BackColor = Color.Transparent;
				}
				// Ports
				if (Operators.CompareString(Mod1.slData[7].now, Mod1.slData[7].old, false) != 0)
				{
					My.MyProject.Forms.frmMain.btSetPorts.BackColor = Color.FromArgb(255, 255, 192);
					My.MyProject.Forms.frmMain.btSetPorts.Enabled = true;
				}
				else
				{
					My.MyProject.Forms.frmMain.btSetPorts.BackColor = Color.Transparent;
					My.MyProject.Forms.frmMain.btSetPorts.Enabled = false;
				}
                if (Operators.CompareString(Mod1.slData[12].now, Mod1.slData[12].old, false) != 0)
				{
					My.MyProject.Forms.frmMain.btSetDNSAddress.BackColor = Color.FromArgb(255, 255, 192);
					My.MyProject.Forms.frmMain.btSetDNSAddress.Enabled = true;
				}
				else
				{
					My.MyProject.Forms.frmMain.btSetDNSAddress.BackColor = Color.Transparent;
					My.MyProject.Forms.frmMain.btSetDNSAddress.Enabled = false;
				}

				Mod1.checkSR();
				Mod1.ckDataFormattingForChanges();

			}

		}

		public void setLocation(string location, bool onlyPort = false)
		{
			if (InvokeRequired)
			{
				// safe multithread function
				SetLocationCallback d = new SetLocationCallback(setLocation);
				Invoke(d, new object[] { location, onlyPort });
			}
			else
			{
				// check again if rebooting
				if (Mod1.rebootingFromBadBoot == true)
					return;

				if (onlyPort)
				{
					if (Mod1.activeReceiver != null)
						My.MyProject.Forms.frmMain.lbPort.Text = "Port: " + Mod1.activeReceiver.boundPort;
					else
						My.MyProject.Forms.frmMain.lbPort.Text = "Port: " + UdpReceiver.boundPort;
					return;
				}

				My.MyProject.Forms.frmMain.lbLocation.Text = location;
				if (Mod1.activeReceiver != null)
					My.MyProject.Forms.frmMain.lbPort.Text = "Port: " + Mod1.activeReceiver.boundPort;
				else
					My.MyProject.Forms.frmMain.lbPort.Text = "Port: " + UdpReceiver.boundPort;

				if (location.Contains("No Response") | location.Contains("Failed") | location.Contains("Error"))
				{
					My.MyProject.Forms.frmMain.lbLocation.ForeColor = Color.Red;
					My.MyProject.Forms.frmMain.lbPort.ForeColor = Color.Red;
				}
				else
				{
					My.MyProject.Forms.frmMain.lbLocation.ForeColor = Color.Green;
					My.MyProject.Forms.frmMain.lbPort.ForeColor = Color.Green;
				}
			}
		}

		#region setTimeServerBoxes
		private void setTimeServers(string ts1, string ts2, string ts3, string ts4)
		{
			// May be required to ensure thread safety
			if (InvokeRequired)
			{
				SetTimeServersCallback d = new SetTimeServersCallback(setTimeServers);
				Invoke(d, new object[] { ts1, ts2, ts3, ts4 });
			}
			else
			{
				My.MyProject.Forms.frmMain.tbTimeServer1.Text = ts1.Trim();
				My.MyProject.Forms.frmMain.tbTimeServer2.Text = ts2.Trim();
				My.MyProject.Forms.frmMain.tbTimeServer3.Text = ts3.Trim();
				My.MyProject.Forms.frmMain.tbTimeServer4.Text = ts4.Trim();
			}
		}
		#endregion

		#region SetTimeOffset
		private void SetTOEnterAsTrue(int hrs, int mins)
		{
			if (InvokeRequired)
			{
				SetTOEnterAsTrueCallback d = new SetTOEnterAsTrueCallback(SetTOEnterAsTrue);
				Invoke(d, new object[] { hrs, mins });
			}
			else
			{
				My.MyProject.Forms.frmMain.rbTOList.Checked = false;
				My.MyProject.Forms.frmMain.rbTOEnter.Checked = true;
				My.MyProject.Forms.frmMain.cbTOHours.Enabled = true;
				My.MyProject.Forms.frmMain.cbTOMins.Enabled = true;
				switch (mins)
				{
					case 0:
						My.MyProject.Forms.frmMain.cbTOMins.SelectedIndex = 0;
						break;
                    case 15:
						My.MyProject.Forms.frmMain.cbTOMins.SelectedIndex = 1;
						break;
                    case 30:
						My.MyProject.Forms.frmMain.cbTOMins.SelectedIndex = 2;
						break;
                    case 45:
						My.MyProject.Forms.frmMain.cbTOMins.SelectedIndex = 3;
						break;
				}
				switch (hrs)
				{
					case 12:
						My.MyProject.Forms.frmMain.cbTOHours.SelectedIndex = 0;
						break;
					case 11:
						My.MyProject.Forms.frmMain.cbTOHours.SelectedIndex = 1;
						break;
					case 10:
						My.MyProject.Forms.frmMain.cbTOHours.SelectedIndex = 2;
						break;
					case 9:
						My.MyProject.Forms.frmMain.cbTOHours.SelectedIndex = 3;
						break;
					case 8:
						My.MyProject.Forms.frmMain.cbTOHours.SelectedIndex = 4;
						break;
					case 7:
						My.MyProject.Forms.frmMain.cbTOHours.SelectedIndex = 5;
						break;
					case 6:
						My.MyProject.Forms.frmMain.cbTOHours.SelectedIndex = 6;
						break;
					case 5:
						My.MyProject.Forms.frmMain.cbTOHours.SelectedIndex = 7;
						break;
					case 4:
						My.MyProject.Forms.frmMain.cbTOHours.SelectedIndex = 8;
						break;
					case 3:
						My.MyProject.Forms.frmMain.cbTOHours.SelectedIndex = 9;
						break;
					case 2:
						My.MyProject.Forms.frmMain.cbTOHours.SelectedIndex = 10;
						break;
					case 1:
						My.MyProject.Forms.frmMain.cbTOHours.SelectedIndex = 11;
						break;
					case 0:
						My.MyProject.Forms.frmMain.cbTOHours.SelectedIndex = 12;
						break;
					case -1:
						My.MyProject.Forms.frmMain.cbTOHours.SelectedIndex = 13;
						break;
					case -2:
						My.MyProject.Forms.frmMain.cbTOHours.SelectedIndex = 14;
						break;
					case -3:
						My.MyProject.Forms.frmMain.cbTOHours.SelectedIndex = 15;
						break;
					case -4:
						My.MyProject.Forms.frmMain.cbTOHours.SelectedIndex = 16;
						break;
					case -5:
						My.MyProject.Forms.frmMain.cbTOHours.SelectedIndex = 17;
						break;
					case -6:
						My.MyProject.Forms.frmMain.cbTOHours.SelectedIndex = 18;
						break;
					case -7:
						My.MyProject.Forms.frmMain.cbTOHours.SelectedIndex = 19;
						break;
					case -8:
						My.MyProject.Forms.frmMain.cbTOHours.SelectedIndex = 20;
						break;
					case -9:
						My.MyProject.Forms.frmMain.cbTOHours.SelectedIndex = 21;
						break;
					case -10:
						My.MyProject.Forms.frmMain.cbTOHours.SelectedIndex = 22;
						break;
					case -11:
						My.MyProject.Forms.frmMain.cbTOHours.SelectedIndex = 23;
						break;
					case -12:
						My.MyProject.Forms.frmMain.cbTOHours.SelectedIndex = 24;
						break;
				}
			}
		}

		private void SetTOListAsTrue()
		{
			if (InvokeRequired)
			{
				// We open the function by invoking and finish with this function
				SetTOListAsTrueCallback d = new SetTOListAsTrueCallback(SetTOListAsTrue);
				Invoke(d, new object[] { });
			}
			else
			{
				My.MyProject.Forms.frmMain.rbTOList.Checked = true;
				My.MyProject.Forms.frmMain.rbTOEnter.Checked = false;
			}
		}
		#endregion
		#endregion
	}
}
