using System;
using System.Runtime.CompilerServices;
using System.Windows.Forms;
using IPControlsClass;
namespace DraviVia;

public partial class frmMain : Form
{
	internal virtual Label Label5
	{
		get => _Label5;
		[MethodImpl(MethodImplOptions.Synchronized)]
		set => _Label5 = value;
	}

	internal virtual Label Label8
	{
		get => _Label8;
		[MethodImpl(MethodImplOptions.Synchronized)]
		set => _Label8 = value;
	}

	internal virtual Label Label7
	{
		get => _Label7;
		[MethodImpl(MethodImplOptions.Synchronized)]
		set => _Label7 = value;
	}

	internal virtual CheckBox ckbDLST
	{
		get => _ckbDLST;
		[MethodImpl(MethodImplOptions.Synchronized)]
		set
		{
			EventHandler handler = ckbDLST_CheckedChanged;
			if (_ckbDLST != null) _ckbDLST.CheckedChanged -= handler;
			_ckbDLST = value;
			if (_ckbDLST != null) _ckbDLST.CheckedChanged += handler;
		}
	}

	internal virtual DataGridViewTextBoxColumn stationName
	{
		get => _stationName;
		[MethodImpl(MethodImplOptions.Synchronized)]
		set => _stationName = value;
	}

	internal virtual DataGridViewTextBoxColumn computerIP
	{
		get => _computerIP;
		[MethodImpl(MethodImplOptions.Synchronized)]
		set => _computerIP = value;
	}

	internal virtual DataGridViewTextBoxColumn phoneMac
	{
		get => _phoneMac;
		[MethodImpl(MethodImplOptions.Synchronized)]
		set => _phoneMac = value;
	}

	internal virtual DataGridViewTextBoxColumn phoneId
	{
		get => _phoneId;
		[MethodImpl(MethodImplOptions.Synchronized)]
		set => _phoneId = value;
	}

	internal virtual ToolStripMenuItem FromBoxToolStripMenuItem
	{
		get => _FromBoxToolStripMenuItem;
		[MethodImpl(MethodImplOptions.Synchronized)]
		set
		{
			EventHandler handler = FromBoxToolStripMenuItem_Click;
			if (_FromBoxToolStripMenuItem != null) _FromBoxToolStripMenuItem.Click -= handler;
			_FromBoxToolStripMenuItem = value;
			if (_FromBoxToolStripMenuItem != null) _FromBoxToolStripMenuItem.Click += handler;
		}
	}

	internal virtual ToolStripMenuItem FromFileToolStripMenuItem
	{
		get => _FromFileToolStripMenuItem;
		[MethodImpl(MethodImplOptions.Synchronized)]
		set
		{
			EventHandler handler = FromFileToolStripMenuItem_Click;
			if (_FromFileToolStripMenuItem != null) _FromFileToolStripMenuItem.Click -= handler;
			_FromFileToolStripMenuItem = value;
			if (_FromFileToolStripMenuItem != null) _FromFileToolStripMenuItem.Click += handler;
		}
	}

	internal virtual IPInput ipDestination
	{
		get => _ipDestination;
		[MethodImpl(MethodImplOptions.Synchronized)]
		set
		{
			IPInput.ipTextChangedEventHandler handler = ipDestination_ipTextChanged;
			if (_ipDestination != null) _ipDestination.ipTextChanged -= handler;
			_ipDestination = value;
			if (_ipDestination != null) _ipDestination.ipTextChanged += handler;
		}
	}

	internal virtual OpenFileDialog loadFileDialogConfigSettings
	{
		get => _loadFileDialogConfigSettings;
		[MethodImpl(MethodImplOptions.Synchronized)]
		set => _loadFileDialogConfigSettings = value;
	}

	internal virtual Label lbUnitMAC
	{
		get => _lbUnitMAC;
		[MethodImpl(MethodImplOptions.Synchronized)]
		set => _lbUnitMAC = value;
	}

	internal virtual Panel Panel2
	{
		get => _Panel2;
		[MethodImpl(MethodImplOptions.Synchronized)]
		set => _Panel2 = value;
	}

	internal virtual RadioButton rbDLBoth
	{
		get => _rbDLBoth;
		[MethodImpl(MethodImplOptions.Synchronized)]
		set
		{
			MouseEventHandler handler = rbDLBoth_MouseClick;
			if (_rbDLBoth != null) _rbDLBoth.MouseClick -= handler;
			_rbDLBoth = value;
			if (_rbDLBoth != null) _rbDLBoth.MouseClick += handler;
		}
	}

	internal virtual RadioButton rbDLEnd
	{
		get => _rbDLEnd;
		[MethodImpl(MethodImplOptions.Synchronized)]
		set
		{
			MouseEventHandler handler = rbDLEnd_MouseClick;
			if (_rbDLEnd != null) _rbDLEnd.MouseClick -= handler;
			_rbDLEnd = value;
			if (_rbDLEnd != null) _rbDLEnd.MouseClick += handler;
		}
	}

	internal virtual RadioButton rbDLStart
	{
		get => _rbDLStart;
		[MethodImpl(MethodImplOptions.Synchronized)]
		set
		{
			MouseEventHandler handler = rbDLStart_MouseClick;
			if (_rbDLStart != null) _rbDLStart.MouseClick -= handler;
			_rbDLStart = value;
			if (_rbDLStart != null) _rbDLStart.MouseClick += handler;
		}
	}

	internal virtual Label Label10
	{
		get => _Label10;
		[MethodImpl(MethodImplOptions.Synchronized)]
		set => _Label10 = value;
	}

	internal virtual ProgressBar pbSipDump
	{
		get => _pbSipDump;
		[MethodImpl(MethodImplOptions.Synchronized)]
		set => _pbSipDump = value;
	}

	internal virtual ToolStripMenuItem DefaultsToolStripMenuItem
	{
		get => _DefaultsToolStripMenuItem;
		[MethodImpl(MethodImplOptions.Synchronized)]
		set
		{
			EventHandler handler = DefaultsToolStripMenuItem_Click;
			if (_DefaultsToolStripMenuItem != null) _DefaultsToolStripMenuItem.Click -= handler;
			_DefaultsToolStripMenuItem = value;
			if (_DefaultsToolStripMenuItem != null) _DefaultsToolStripMenuItem.Click += handler;
		}
	}

	internal virtual ToolStripMenuItem RemoteLocationManagerToolStripMenuItem
	{
		get => _RemoteLocationManagerToolStripMenuItem;
		[MethodImpl(MethodImplOptions.Synchronized)]
		set
		{
			EventHandler handler = RemoteLocationManagerToolStripMenuItem_Click;
			if (_RemoteLocationManagerToolStripMenuItem != null) _RemoteLocationManagerToolStripMenuItem.Click -= handler;
			_RemoteLocationManagerToolStripMenuItem = value;
			if (_RemoteLocationManagerToolStripMenuItem != null) _RemoteLocationManagerToolStripMenuItem.Click += handler;
		}
	}

	internal virtual Button btUpdate
	{
		get => _btUpdate;
		[MethodImpl(MethodImplOptions.Synchronized)]
		set
		{
			EventHandler handler = btUpdate_Click;
			if (_btUpdate != null) _btUpdate.Click -= handler;
			_btUpdate = value;
			if (_btUpdate != null) _btUpdate.Click += handler;
		}
	}

	internal virtual ToolStripMenuItem FiltersToolStripMenuItem
	{
		get => _FiltersToolStripMenuItem;
		[MethodImpl(MethodImplOptions.Synchronized)]
		set => _FiltersToolStripMenuItem = value;
	}

	internal virtual ToolStripMenuItem CallRecordsToolStripMenuItem
	{
		get => _CallRecordsToolStripMenuItem;
		[MethodImpl(MethodImplOptions.Synchronized)]
		set
		{
			EventHandler handler = CallRecordsToolStripMenuItem_Click;
			if (_CallRecordsToolStripMenuItem != null) _CallRecordsToolStripMenuItem.Click -= handler;
			_CallRecordsToolStripMenuItem = value;
			if (_CallRecordsToolStripMenuItem != null) _CallRecordsToolStripMenuItem.Click += handler;
		}
	}

	internal virtual ToolStripMenuItem AllRawDataToolStripMenuItem
	{
		get => _AllRawDataToolStripMenuItem;
		[MethodImpl(MethodImplOptions.Synchronized)]
		set
		{
			EventHandler handler = AllRawDataToolStripMenuItem_Click;
			if (_AllRawDataToolStripMenuItem != null) _AllRawDataToolStripMenuItem.Click -= handler;
			_AllRawDataToolStripMenuItem = value;
			if (_AllRawDataToolStripMenuItem != null) _AllRawDataToolStripMenuItem.Click += handler;
		}
	}

	internal virtual Button btLoadFromUnit
	{
		get => _btLoadFromUnit;
		[MethodImpl(MethodImplOptions.Synchronized)]
		set
		{
			EventHandler handler = btLoadFromUnit_Click;
			if (_btLoadFromUnit != null) _btLoadFromUnit.Click -= handler;
			_btLoadFromUnit = value;
			if (_btLoadFromUnit != null) _btLoadFromUnit.Click += handler;
		}
	}

	internal virtual ToolStripSeparator ToolStripSeparator1
	{
		get => _ToolStripSeparator1;
		[MethodImpl(MethodImplOptions.Synchronized)]
		set => _ToolStripSeparator1 = value;
	}

	internal virtual Button btSaveAllToUnit
	{
		get => _btSaveAllToUnit;
		[MethodImpl(MethodImplOptions.Synchronized)]
		set
		{
			EventHandler handler = btSaveAllToUnit_Click;
			if (_btSaveAllToUnit != null) _btSaveAllToUnit.Click -= handler;
			_btSaveAllToUnit = value;
			if (_btSaveAllToUnit != null) _btSaveAllToUnit.Click += handler;
		}
	}

	internal virtual PictureBox MainHelp
	{
		get => _MainHelp;
		[MethodImpl(MethodImplOptions.Synchronized)]
		set
		{
			EventHandler clickHandler = MainHelp_Click;
			EventHandler hoverHandler = MainHelp_MouseHover;
			if (_MainHelp != null)
			{
				_MainHelp.Click -= clickHandler;
				_MainHelp.MouseHover -= hoverHandler;
			}
			_MainHelp = value;
			if (_MainHelp != null)
			{
				_MainHelp.Click += clickHandler;
				_MainHelp.MouseHover += hoverHandler;
			}
		}
	}

	internal virtual PictureBox TimeHelp
	{
		get => _TimeHelp;
		[MethodImpl(MethodImplOptions.Synchronized)]
		set
		{
			EventHandler clickHandler = TimeHelp_Click;
			EventHandler hoverHandler = TimeHelp_MouseHover;
			if (_TimeHelp != null)
			{
				_TimeHelp.Click -= clickHandler;
				_TimeHelp.MouseHover -= hoverHandler;
			}
			_TimeHelp = value;
			if (_TimeHelp != null)
			{
				_TimeHelp.Click += clickHandler;
				_TimeHelp.MouseHover += hoverHandler;
			}
		}
	}

	internal virtual PictureBox DataOutputHelp
	{
		get => _DataOutputHelp;
		[MethodImpl(MethodImplOptions.Synchronized)]
		set
		{
			EventHandler clickHandler = DataOutputHelp_Click;
			EventHandler hoverHandler = DataOutputHelp_MouseHover;
			if (_DataOutputHelp != null)
			{
				_DataOutputHelp.Click -= clickHandler;
				_DataOutputHelp.MouseHover -= hoverHandler;
			}
			_DataOutputHelp = value;
			if (_DataOutputHelp != null)
			{
				_DataOutputHelp.Click += clickHandler;
				_DataOutputHelp.MouseHover += hoverHandler;
			}
		}
	}

	internal virtual PictureBox StationRoutingHelp
	{
		get => _StationRoutingHelp;
		[MethodImpl(MethodImplOptions.Synchronized)]
		set
		{
			EventHandler clickHandler = StationRoutingHelp_Click;
			EventHandler hoverHandler = StationRoutingHelp_MouseHover;
			if (_StationRoutingHelp != null)
			{
				_StationRoutingHelp.Click -= clickHandler;
				_StationRoutingHelp.MouseHover -= hoverHandler;
			}
			_StationRoutingHelp = value;
			if (_StationRoutingHelp != null)
			{
				_StationRoutingHelp.Click += clickHandler;
				_StationRoutingHelp.MouseHover += hoverHandler;
			}
		}
	}

	internal virtual PictureBox AdvancedHelp
	{
		get => _AdvancedHelp;
		[MethodImpl(MethodImplOptions.Synchronized)]
		set
		{
			EventHandler clickHandler = AdvancedHelp_Click;
			EventHandler hoverHandler = AdvancedHelp_MouseHover;
			if (_AdvancedHelp != null)
			{
				_AdvancedHelp.Click -= clickHandler;
				_AdvancedHelp.MouseHover -= hoverHandler;
			}
			_AdvancedHelp = value;
			if (_AdvancedHelp != null)
			{
				_AdvancedHelp.Click += clickHandler;
				_AdvancedHelp.MouseHover += hoverHandler;
			}
		}
	}

	internal virtual ToolStripMenuItem AboutToolStripMenuItem
	{
		get => _AboutToolStripMenuItem;
		[MethodImpl(MethodImplOptions.Synchronized)]
		set
		{
			EventHandler handler = AboutToolStripMenuItem_Click;
			if (_AboutToolStripMenuItem != null) _AboutToolStripMenuItem.Click -= handler;
			_AboutToolStripMenuItem = value;
			if (_AboutToolStripMenuItem != null) _AboutToolStripMenuItem.Click += handler;
		}
	}

	internal virtual Label Label11
	{
		get => _Label11;
		[MethodImpl(MethodImplOptions.Synchronized)]
		set => _Label11 = value;
	}

	internal virtual ToolStripMenuItem ToolsToolStripMenuItem
	{
		get => _ToolsToolStripMenuItem;
		[MethodImpl(MethodImplOptions.Synchronized)]
		set => _ToolsToolStripMenuItem = value;
	}

	internal virtual ToolStripMenuItem EnableAllButtonsToolStripMenuItem
	{
		get => _EnableAllButtonsToolStripMenuItem;
		[MethodImpl(MethodImplOptions.Synchronized)]
		set => _EnableAllButtonsToolStripMenuItem = value;
	}

	internal virtual ToolStripMenuItem PINGToolStripMenuItem
	{
		get => _PINGToolStripMenuItem;
		[MethodImpl(MethodImplOptions.Synchronized)]
		set
		{
			EventHandler handler = PINGToolStripMenuItem_Click;
			if (_PINGToolStripMenuItem != null) _PINGToolStripMenuItem.Click -= handler;
			_PINGToolStripMenuItem = value;
			if (_PINGToolStripMenuItem != null) _PINGToolStripMenuItem.Click += handler;
		}
	}

	internal virtual GroupBox gbRawCapture
	{
		get => _gbRawCapture;
		[MethodImpl(MethodImplOptions.Synchronized)]
		set => _gbRawCapture = value;
	}

	internal virtual Button btRCStop
	{
		get => _btRCStop;
		[MethodImpl(MethodImplOptions.Synchronized)]
		set
		{
			EventHandler handler = btRCStop_Click;
			if (_btRCStop != null) _btRCStop.Click -= handler;
			_btRCStop = value;
			if (_btRCStop != null) _btRCStop.Click += handler;
		}
	}

	internal virtual Button btRCCancel
	{
		get => _btRCCancel;
		[MethodImpl(MethodImplOptions.Synchronized)]
		set
		{
			EventHandler handler = btRCCancel_Click;
			if (_btRCCancel != null) _btRCCancel.Click -= handler;
			_btRCCancel = value;
			if (_btRCCancel != null) _btRCCancel.Click += handler;
		}
	}

	internal virtual Button btRCStart
	{
		get => _btRCStart;
		[MethodImpl(MethodImplOptions.Synchronized)]
		set
		{
			EventHandler handler = btRCStart_Click;
			if (_btRCStart != null) _btRCStart.Click -= handler;
			_btRCStart = value;
			if (_btRCStart != null) _btRCStart.Click += handler;
		}
	}

	internal virtual Button btUploadZIP
	{
		get => _btUploadZIP;
		[MethodImpl(MethodImplOptions.Synchronized)]
		set
		{
			EventHandler handler = btUploadZIP_Click;
			if (_btUploadZIP != null) _btUploadZIP.Click -= handler;
			_btUploadZIP = value;
			if (_btUploadZIP != null) _btUploadZIP.Click += handler;
		}
	}

	internal virtual OpenFileDialog ofdZipUpload
	{
		get => _ofdZipUpload;
		[MethodImpl(MethodImplOptions.Synchronized)]
		set => _ofdZipUpload = value;
	}

	internal virtual Button btSIPCallData
	{
		get => _btSIPCallData;
		[MethodImpl(MethodImplOptions.Synchronized)]
		set
		{
			EventHandler handler = btSIPCallData_Click;
			if (_btSIPCallData != null) _btSIPCallData.Click -= handler;
			_btSIPCallData = value;
			if (_btSIPCallData != null) _btSIPCallData.Click += handler;
		}
	}

	internal virtual GroupBox GroupBox6
	{
		get => _GroupBox6;
		[MethodImpl(MethodImplOptions.Synchronized)]
		set => _GroupBox6 = value;
	}

	internal virtual Button btVoipPhonesDevices
	{
		get => _btVoipPhonesDevices;
		[MethodImpl(MethodImplOptions.Synchronized)]
		set
		{
			EventHandler handler = btVoipPhonesDevices_Click;
			if (_btVoipPhonesDevices != null) _btVoipPhonesDevices.Click -= handler;
			_btVoipPhonesDevices = value;
			if (_btVoipPhonesDevices != null) _btVoipPhonesDevices.Click += handler;
		}
	}

	internal virtual ToolStripMenuItem MyComputerIPToolStripMenuItem
	{
		get => _MyComputerIPToolStripMenuItem;
		[MethodImpl(MethodImplOptions.Synchronized)]
		set
		{
			EventHandler handler = MyComputerIPToolStripMenuItem_Click;
			if (_MyComputerIPToolStripMenuItem != null) _MyComputerIPToolStripMenuItem.Click -= handler;
			_MyComputerIPToolStripMenuItem = value;
			if (_MyComputerIPToolStripMenuItem != null) _MyComputerIPToolStripMenuItem.Click += handler;
		}
	}

	internal virtual TextBox tbRAWStatus
	{
		get => _tbRAWStatus;
		[MethodImpl(MethodImplOptions.Synchronized)]
		set => _tbRAWStatus = value;
	}

	internal virtual ToolStripMenuItem RebootUnitToolStripMenuItem
	{
		get => _RebootUnitToolStripMenuItem;
		[MethodImpl(MethodImplOptions.Synchronized)]
		set
		{
			EventHandler handler = RebootUnitToolStripMenuItem_Click;
			if (_RebootUnitToolStripMenuItem != null) _RebootUnitToolStripMenuItem.Click -= handler;
			_RebootUnitToolStripMenuItem = value;
			if (_RebootUnitToolStripMenuItem != null) _RebootUnitToolStripMenuItem.Click += handler;
		}
	}

	internal virtual Button btSetPorts
	{
		get => _btSetPorts;
		[MethodImpl(MethodImplOptions.Synchronized)]
		set
		{
			EventHandler handler = btSetPorts_Click;
			if (_btSetPorts != null) _btSetPorts.Click -= handler;
			_btSetPorts = value;
			if (_btSetPorts != null) _btSetPorts.Click += handler;
		}
	}

	internal virtual Button btSetDNSAddress
	{
		get => _btSetDNSAddress;
		[MethodImpl(MethodImplOptions.Synchronized)]
		set
		{
			EventHandler handler = btSetDNSAddress_Click;
			if (_btSetDNSAddress != null) _btSetDNSAddress.Click -= handler;
			_btSetDNSAddress = value;
			if (_btSetDNSAddress != null) _btSetDNSAddress.Click += handler;
		}
	}
}
