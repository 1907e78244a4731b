/*
 * Manages one serial connection: each Connect swaps in a new SerialPort, and the comPort setter
 * moves the DataReceived handler onto it, so incoming text reaches comPort_DataReceived and is
 * appended to strSerialData. Outside scan mode each chunk is passed on through ScanDataReceived.
 * Scan opens every listed port in turn, sends "@", and records a status code for it in portStats
 * from what arrives back. scanMode is set during that probing, and it decides how received data is
 * handled. Connect and Write discard exceptions, so callers check IsConnected or Name to learn the
 * outcome.
 */
using System;
using System.Collections.Generic;
using System.Diagnostics;
using System.IO.Ports;
using System.Threading;
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;

namespace DraviVia
{
	
	public class clsSerialPort
	{
		/// <summary>
		/// Status codes stored as portStats values by Scan and comPort_DataReceived.
		/// </summary>
		public const int DENIED = 0;

		public const int NO_RESPONSE = 1;

		public const int LOOPBACK = 2;

		public const int MODEM = 3;

		public const int CID_UNIT = 4;

		public const int UNKNOWN_UNIT = 5;

		public delegate void NewLineReceivedEventHandler();

		public delegate void ScanDataReceivedEventHandler(string data);

		public Dictionary<string, int> portStats;

		public string strSerialData;

		public bool scanMode;

		private int portSpeed;
		

		private SerialPort _comPort;

		public clsSerialPort()
		{
			portStats = new Dictionary<string, int>();
			scanMode = false;
			portSpeed = 9600;
			comPort = new SerialPort();
		}

		public event ScanDataReceivedEventHandler ScanDataReceived;

		public event NewLineReceivedEventHandler NewLineReceived;

		private SerialPort comPort
		{
			get
			{
				return this._comPort;
			}
			set
			{
				// Delegates built from the same method and target compare equal, so this new
				// instance still unsubscribes the old port before the new one is attached.
				SerialDataReceivedEventHandler handler = new SerialDataReceivedEventHandler(comPort_DataReceived);
				if (this._comPort != null)
				{
					this._comPort.DataReceived -= handler;
				}

				this._comPort = value;

				if (this._comPort != null)
				{
					this._comPort.DataReceived += handler;
				}
			}
		}

		public void Connect(string port, int baud = 9600)
		{
			try
			{
				// Closing first keeps the previous port from staying open when switching ports or
				// reopening at a new speed.
				Disconnect();
				portSpeed = baud;
				comPort = new Microsoft.VisualBasic.Devices.Computer().Ports.OpenSerialPort(port,portSpeed);
				// Mono never raises DataReceived: a thread watches the open port instead.
				SerialPort opened = comPort;
				if (Type.GetType("Mono.Runtime") != null)
					new Thread(() => { while (opened.IsOpen) { if (opened.BytesToRead > 0) comPort_DataReceived(opened, null); Thread.Sleep(10); } }) { IsBackground = true }.Start();
            }
            catch (UnauthorizedAccessException ex)
            {
                comPort.Close();
            }
            catch (Exception ex)
            {


			}
		}

		public void Disconnect()
		{
			if (comPort != null && comPort.IsOpen)
			{
				try
				{
					comPort.Close();
				}
				catch (Exception ex)
				{
					Interaction.MsgBox("Failed to disconnect from COM port. Please retry.");
				}
			}
		}

		public Dictionary<string, int> Scan(int baud = 9600)
		{
			scanMode = true;
			// Connect overwrites portSpeed with the scan baud, so the earlier value is kept here
			// and restored after the loop.
			int savedSpeed = portSpeed;
			string activePort;

			if (comPort.IsOpen)
			{
				activePort = comPort.PortName;
			}
			else
			{
				activePort = "";
			}
			string[] comList = SerialPort.GetPortNames();
			portStats.Clear();
			char[] splitChar = null;

			
			foreach (string p in comList)
			{
				Connect(p, baud);

				// Connect swallows open failures, so a closed port here means it could not be
				// opened.
				if (comPort.IsOpen == false)
				{
					portStats.Add(p, DENIED);
				}
				else
				{
					// Starts as NO_RESPONSE; a reply during the 50 ms wait lets
					// comPort_DataReceived raise it to CID_UNIT or LOOPBACK.
					portStats.Add(p, NO_RESPONSE);

			        comPort.WriteTimeout = 1000;
					try
					{
						comPort.Write("@");
					}
					catch (Exception ex)
					{

					}

					Thread.Sleep(50);
					Disconnect();
				}
				Debug.WriteLine(p);
			}
			scanMode = false;

			// Reopens the port that was open before the scan, at the speed it had before the scan
			// rather than the scan baud.
			if (activePort != "")
				Connect(activePort, savedSpeed);
			portSpeed = savedSpeed;

			return portStats;
		}

		private void comPort_DataReceived(System.Object sender, SerialDataReceivedEventArgs e)
		{
			try
			{
				string strdata = "";
				strdata = comPort.ReadExisting();
				// Every chunk is appended in both modes, and nothing in this class clears it.
				strSerialData += strdata;

				if (!scanMode)
				{
					ScanDataReceived?.Invoke(strdata);
				}
				else
				{
					Debug.WriteLine(strdata + comPort.PortName);

					// InStr returns 0 when the text is absent. A chunk holding both characters,
					// such as "#@", is set to CID_UNIT and then to LOOPBACK, so LOOPBACK wins.
					if (Strings.InStr(strdata, "#") != 0)
					{
						if (portStats.ContainsKey(comPort.PortName))
						{
							portStats[comPort.PortName] = CID_UNIT;
						}
						else
						{
							portStats.Add(comPort.PortName, CID_UNIT);
						}
						portStats[comPort.PortName] = CID_UNIT;
					}

					if (Strings.InStr(strdata, "@") != 0)
					{
						if (portStats.ContainsKey(comPort.PortName))
						{
							portStats[comPort.PortName] = LOOPBACK;
						}
						else
						{
							portStats.Add(comPort.PortName, LOOPBACK);
						}
						portStats[comPort.PortName] = LOOPBACK;
					}

				}

			}
			catch (Exception ex)
			{

			}

		}

		public void Write(string data)
		{
			try
			{
				if (comPort.IsOpen)
				{
					foreach (char ch in data.ToCharArray())
					{
						// Sends one character at a time with a 5 ms pause, so a 10-character
						// string takes at least 50 ms.
						comPort.Write(Conversions.ToString(ch));
						Thread.Sleep(5);
					}
				}
			}
			catch (Exception ex)
			{

			}
		}

		public object Name
		{
			get
			{
				if (comPort.IsOpen)
					return comPort.PortName;
				return "";
			}
		}

		public int Speed
		{
			get
			{
				return portSpeed;
			}
			set
			{
				// An open port is reopened at the new speed right away. On a closed port the value
				// lasts only until the next Connect, which replaces it with that call's baud
				// argument.
				portSpeed = value;

				string activePort = "";
				if (comPort.IsOpen)
				{
					activePort = comPort.PortName;
                    comPort.Close();
                    Connect(activePort, portSpeed);
				}
			}
		}

		public object IsConnected
		{
			get
			{
				if (comPort.IsOpen)
					return true;
				return false;
			}
		}
	}
}
