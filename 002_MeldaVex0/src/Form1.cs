/*
 * Declares the main window's state: the controls for four screens (backup, hot sync, settings with
 * shutdown and language, and drive locking), the timers, tray icon, menu, grids and data sets,
 * plus a few stored values. Dispose releases the component container and then lets the base form
 * clean up.
 */
using System.Data;
using System.Drawing.Printing;
using System.Management;
using System.Resources;
using System.Windows.Forms;
namespace MeldaVex._0
{
	public partial class Form1 : Form
	{
		private System.ComponentModel.IContainer components = null;
		internal SplitContainer SplitContainer1;
		/// <summary>
		/// Controls for the backup screen: manual or advanced scheduling by weekday or date with a
		/// time, source and destination boxes with browse buttons, and a grid of backup entries.
		/// </summary>
		private DoubleBufferPanel pnlBackup;
		private DoubleBufferGroupBox grpbackup;
		private RadioButton radmanual;
		private RadioButton radAdvance;
		private DoubleBufferGroupBox grpBackup1;
		private RadioButton radAssignBackupDay;
		private DoubleBufferPanel pnlbackup1;
		private RadioButton radAssignBackupDate;
		private DateTimePicker dtpAssignBackupDate;
		private DateTimePicker tmpAssignBackupDay;
		private DateTimePicker tmpAssignBackupDate;
		private Label label2;
		private Label label1;
		private DoubleBufferGroupBox grpbackp2;
		private DoubleBufferPanel pnlbackup3;
		internal TextBox TxtBackDest;
		internal Button CmdbackupAdd;
		internal Button CmdChooseDest;
		internal Button CmdChooseSource;
		internal TextBox TxtBackSource;
		internal Label lblbackupto;
		internal Label lblBackupSource;
		private DoubleBufferGroupBox groupBox1;
		internal Button CmdBack;
		internal Button CmdbackupDelete;
		private Button btnBackup;
		private Button btnHelp;
		private Button btnSettings;
		private Button btnPrivateDisk;
		private Button btnHotSync;
		/// <summary>
		/// Controls for the synchronisation screen. They mirror the backup screen but add a choice
		/// between one-way and two-way copying and a second time picker.
		/// </summary>
		private DoubleBufferPanel pnlHotSync;
		private DoubleBufferGroupBox grphotSync;
		private DoubleBufferGroupBox grphotSync2;
		private DoubleBufferGroupBox grphotSync3;
		internal Button btnSynchronisation;
		internal Button btnSyncDelete;
		private DoubleBufferPanel pnlHotSync3;
		private RadioButton radSourcetoDest;
		private RadioButton radbiletral;
		internal TextBox txtHostSyncDest;
		internal Button btnhotSyncAdd;
		internal Button btnhotSyncBrowse2;
		internal Button btnhotSyncBrowse1;
		internal TextBox txtHostSyncsource;
		internal Label label3;
		internal Label label4;
		private DoubleBufferGroupBox grphotSync1;
		private DateTimePicker tmphotSynctime2;
		private DateTimePicker tmphotSynctime1;
		private Label lblhotSynctime1;
		private Label lblhotSynctime;
		private DateTimePicker dtphotSyncbackupdate;
		private RadioButton radHostSyncbackupDate;
		private RadioButton radHostSyncbackupDay;
		private DoubleBufferPanel pnlHotSync1;
		private RadioButton radHotSyncAutoSchedule;
		private RadioButton radHotSyncmanulSchedule;
		/// <summary>
		/// Controls for the settings screen: shutdown by hour and minute combo boxes and a language
		/// selector, each with its own confirm button.
		/// </summary>
		private DoubleBufferPanel pnlSetting;
		private DoubleBufferGroupBox grpSetting1;
		private DoubleBufferGroupBox grpSetting2;
		internal Label lblAutoMin;
		internal Label lblAutoHours;
		internal ComboBox cmbAutoMin;
		internal Label lblAutoShut3;
		internal Button btnAutoShutConfirm;
		internal ComboBox cmbAutoShutHour;
		internal RadioButton radAutoShut3;
		internal RadioButton radAutoShut2;
		private Label lblAutoShut1;
		internal Button btnLangConfirm;
		private Label lblSelLang;
		/// <summary>
		/// Controls for drive locking: a drive list, lock or unlock options, and password and
		/// confirmation boxes.
		/// </summary>
		private DoubleBufferPanel PnlLock;
		private DoubleBufferGroupBox grpLock;
		internal Label lblLockMsg1;
		internal Label lblLockMsg;
		private DoubleBufferPanel pnlMain;
		private FolderBrowserDialog folderBrowserDialog1;
		internal ComboBox cmbday;
		internal ComboBox cmbHotSync;
		internal ComboBox cmblangg;
		/// <summary>
		/// These three timers are internal, so other code in the assembly can start or stop them
		/// directly.
		/// </summary>
		internal Timer tmrAutoshut;
		private ProgressBar pgbProgressBar;
		internal Timer tmrAdvancebackup;
		private ProgressBar pgbHotsync;
		internal Timer tnrHotSync;
		internal NotifyIcon NotifyIcon1;
		private DataGridView dtgBackup;
		private ContextMenuStrip contextMenuStrip1;
		private ToolStripMenuItem cmsOpen;
		private ToolStripMenuItem mnuExit;
		private DataGridView dtgHotSync;
		private MyLocalisation.CultureManager cultureManager1;
		private DoubleBufferGroupBox grpPasswordEntry;
		internal TextBox TxtConPass;
		internal Button CmdLockUnlockRun;
		internal TextBox Txtpass;
		internal Label lblConfirmPassword;
		internal Label lblPassword;
		private DoubleBufferGroupBox grpSelectDrive;
		private DriveComboBox LstLockDrive;
		private Panel panel1;
		internal RadioButton OptUnlock;
		internal RadioButton OptLock;
		/// <summary>
		/// Columns of the two grids. The numbered ones keep generated names, so the column set is
		/// the only way to tell which grid each belongs to.
		/// </summary>
		private DataGridViewTextBoxColumn dataGridViewTextBoxColumn1;
		private DataGridViewTextBoxColumn dataGridViewTextBoxColumn2;
		private DataGridViewTextBoxColumn clnDirection;
		private DataGridViewTextBoxColumn dataGridViewTextBoxColumn3;
		private DataGridViewTextBoxColumn dataGridViewTextBoxColumn4;
		private DataGridViewTextBoxColumn dataGridViewTextBoxColumn5;
		private DataGridViewTextBoxColumn dataGridViewTextBoxColumn6;
		private DataGridViewTextBoxColumn dataGridViewTextBoxColumn7;
		private DataGridViewTextBoxColumn dataGridViewTextBoxColumn8;
		internal HelpProvider HelpProvider1;
		private ToolTip toolTip1;
		private Timer timer1;
		private DataGridViewTextBoxColumn clnbackupSource;
		private DataGridViewTextBoxColumn clnBackupDestination;
		private DataGridViewTextBoxColumn clnbackupStatus;
		private DataGridViewTextBoxColumn clnBackupNextRun;
		private DataGridViewTextBoxColumn clnBackuptime;
		private DataGridViewTextBoxColumn clnbackupDayofMonth;
		private DataGridViewTextBoxColumn clnType;
		private DataGridViewTextBoxColumn clnbackupID;
		private Timer tmrMaximizeWindow;
		/// <summary>
		/// The shutdown choice is kept as text (type, hour and minute), so any arithmetic on it
		/// must parse these strings first.
		/// </summary>
		private string autoshut_type;
		private string autoshut_hour;
		private string autoshut_min;
		private int timestart;
		/// <summary>
		/// When each schedule timer last looked at its rows; a row falls due on the first tick after
		/// its date and time.
		/// </summary>
		private System.DateTime backupTickedTo;
		private System.DateTime hotSyncTickedTo;
		private DataSet dsTask;
		/// <summary>
		/// This data set is public, unlike the other state, so any holder of the form can replace
		/// or edit the sync rows.
		/// </summary>
		public DataSet dshotsync;

		/// <summary>
		/// When disposing is false, only the base call runs, and the managed component container is
		/// left alone.
		/// </summary>
		protected override void Dispose(bool disposing)
		{
			if ((disposing && components != null))
			{
				components.Dispose();
			}
			// The base call runs in both cases, so the form always releases its own resources.
			base.Dispose(disposing);
		}
	}
}
