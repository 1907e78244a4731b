using System.Windows.Forms;
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;

namespace DraviVia
{
	[global::Microsoft.VisualBasic.CompilerServices.DesignerGenerated()]
	public partial class frmMain : System.Windows.Forms.Form
	{

		internal virtual Button btSetIPSettings { get; set; }

		internal virtual IPControlsClass.MACInput miGatewayMACAddress { get; set; }

		internal virtual RadioButton rbDHCP { get; set; }

		internal virtual IPControlsClass.IPInput ipGatewayAddress { get; set; }

		internal virtual RadioButton rbStatic { get; set; }

		internal virtual IPControlsClass.IPInput ipUnitIPAddress { get; set; }

		internal virtual TextBox tbTimeServer4 { get; set; }

		internal virtual TextBox tbTimeServer3 { get; set; }

		internal virtual TextBox tbTimeServer2 { get; set; }

		internal virtual TextBox tbTimeServer1 { get; set; }

		internal virtual Label lbMinsRemaining { get; set; }

		internal virtual Button btSendGRData { get; set; }

		internal virtual TextBox tbUnitNumber { get; set; }


		internal virtual Timer mySipTimer { get; set; }


		internal virtual Button btUnlockTimeServers { get; set; }

		internal virtual Button btSetTimeServers { get; set; }

		internal virtual DataGridViewTextBoxColumn stationName { get; set; }

		internal virtual ProgressBar pbSipDump { get; set; }

		internal virtual Button btRCStop { get; set; }

		internal virtual Button btRCCancel { get; set; }

		internal virtual IPControlsClass.MACInput miSIPHostMAC { get; set; }

		internal virtual Label lbLocation { get; set; }

		internal virtual ComboBox cbDestPort { get; set; }

		internal virtual Label lbDumpStatus { get; set; }
	}
}
