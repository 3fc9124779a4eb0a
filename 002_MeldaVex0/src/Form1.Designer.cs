namespace MeldaVex._0
{
    partial class Form1
    {
        #region Windows Form Designer generated code

        private void InitializeComponent()
        {
            this.components = new System.ComponentModel.Container();
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(Form1));
            System.Windows.Forms.DataGridViewCellStyle dataGridViewCellStyle1 = new System.Windows.Forms.DataGridViewCellStyle();
            System.Windows.Forms.DataGridViewCellStyle dataGridViewCellStyle2 = new System.Windows.Forms.DataGridViewCellStyle();
            System.Windows.Forms.DataGridViewCellStyle dataGridViewCellStyle3 = new System.Windows.Forms.DataGridViewCellStyle();
            System.Windows.Forms.DataGridViewCellStyle dataGridViewCellStyle4 = new System.Windows.Forms.DataGridViewCellStyle();
            System.Windows.Forms.DataGridViewCellStyle dataGridViewCellStyle5 = new System.Windows.Forms.DataGridViewCellStyle();
            System.Windows.Forms.DataGridViewCellStyle dataGridViewCellStyle6 = new System.Windows.Forms.DataGridViewCellStyle();
            System.Windows.Forms.DataGridViewCellStyle dataGridViewCellStyle7 = new System.Windows.Forms.DataGridViewCellStyle();
            this.SplitContainer1 = new System.Windows.Forms.SplitContainer();
            this.btnHelp = new System.Windows.Forms.Button();
            this.btnSettings = new System.Windows.Forms.Button();
            this.btnPrivateDisk = new System.Windows.Forms.Button();
            this.btnHotSync = new System.Windows.Forms.Button();
            this.btnBackup = new System.Windows.Forms.Button();
            this.folderBrowserDialog1 = new System.Windows.Forms.FolderBrowserDialog();
            this.tmrAutoshut = new System.Windows.Forms.Timer(this.components);
            this.tmrAdvancebackup = new System.Windows.Forms.Timer(this.components);
            this.tnrHotSync = new System.Windows.Forms.Timer(this.components);
            this.NotifyIcon1 = new System.Windows.Forms.NotifyIcon(this.components);
            this.contextMenuStrip1 = new System.Windows.Forms.ContextMenuStrip(this.components);
            this.cmsOpen = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuExit = new System.Windows.Forms.ToolStripMenuItem();
            this.HelpProvider1 = new System.Windows.Forms.HelpProvider();
            this.toolTip1 = new System.Windows.Forms.ToolTip(this.components);
            this.timer1 = new System.Windows.Forms.Timer(this.components);
            this.cultureManager1 = new MyLocalisation.CultureManager(this.components);
            this.pnlBackup = new MeldaVex._0.DoubleBufferPanel();
            this.grpbackup = new MeldaVex._0.DoubleBufferGroupBox();
            this.grpbackp2 = new MeldaVex._0.DoubleBufferGroupBox();
            this.groupBox1 = new MeldaVex._0.DoubleBufferGroupBox();
            this.dtgBackup = new System.Windows.Forms.DataGridView();
            this.clnbackupSource = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.clnBackupDestination = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.clnbackupStatus = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.clnBackupNextRun = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.clnBackuptime = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.clnbackupDayofMonth = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.clnType = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.clnbackupID = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.pgbProgressBar = new System.Windows.Forms.ProgressBar();
            this.CmdBack = new System.Windows.Forms.Button();
            this.CmdbackupDelete = new System.Windows.Forms.Button();
            this.pnlbackup3 = new MeldaVex._0.DoubleBufferPanel();
            this.TxtBackDest = new System.Windows.Forms.TextBox();
            this.CmdbackupAdd = new System.Windows.Forms.Button();
            this.CmdChooseDest = new System.Windows.Forms.Button();
            this.CmdChooseSource = new System.Windows.Forms.Button();
            this.TxtBackSource = new System.Windows.Forms.TextBox();
            this.lblbackupto = new System.Windows.Forms.Label();
            this.lblBackupSource = new System.Windows.Forms.Label();
            this.grpBackup1 = new MeldaVex._0.DoubleBufferGroupBox();
            this.cmbday = new System.Windows.Forms.ComboBox();
            this.tmpAssignBackupDay = new System.Windows.Forms.DateTimePicker();
            this.tmpAssignBackupDate = new System.Windows.Forms.DateTimePicker();
            this.label2 = new System.Windows.Forms.Label();
            this.label1 = new System.Windows.Forms.Label();
            this.dtpAssignBackupDate = new System.Windows.Forms.DateTimePicker();
            this.radAssignBackupDate = new System.Windows.Forms.RadioButton();
            this.radAssignBackupDay = new System.Windows.Forms.RadioButton();
            this.pnlbackup1 = new MeldaVex._0.DoubleBufferPanel();
            this.radAdvance = new System.Windows.Forms.RadioButton();
            this.radmanual = new System.Windows.Forms.RadioButton();
            this.pnlHotSync = new MeldaVex._0.DoubleBufferPanel();
            this.grphotSync = new MeldaVex._0.DoubleBufferGroupBox();
            this.grphotSync2 = new MeldaVex._0.DoubleBufferGroupBox();
            this.grphotSync3 = new MeldaVex._0.DoubleBufferGroupBox();
            this.dtgHotSync = new System.Windows.Forms.DataGridView();
            this.dataGridViewTextBoxColumn1 = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.dataGridViewTextBoxColumn2 = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.clnDirection = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.dataGridViewTextBoxColumn3 = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.dataGridViewTextBoxColumn4 = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.dataGridViewTextBoxColumn5 = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.dataGridViewTextBoxColumn6 = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.dataGridViewTextBoxColumn7 = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.dataGridViewTextBoxColumn8 = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.pgbHotsync = new System.Windows.Forms.ProgressBar();
            this.btnSynchronisation = new System.Windows.Forms.Button();
            this.btnSyncDelete = new System.Windows.Forms.Button();
            this.pnlHotSync3 = new MeldaVex._0.DoubleBufferPanel();
            this.radSourcetoDest = new System.Windows.Forms.RadioButton();
            this.radbiletral = new System.Windows.Forms.RadioButton();
            this.txtHostSyncDest = new System.Windows.Forms.TextBox();
            this.btnhotSyncAdd = new System.Windows.Forms.Button();
            this.btnhotSyncBrowse2 = new System.Windows.Forms.Button();
            this.btnhotSyncBrowse1 = new System.Windows.Forms.Button();
            this.txtHostSyncsource = new System.Windows.Forms.TextBox();
            this.label3 = new System.Windows.Forms.Label();
            this.label4 = new System.Windows.Forms.Label();
            this.grphotSync1 = new MeldaVex._0.DoubleBufferGroupBox();
            this.cmbHotSync = new System.Windows.Forms.ComboBox();
            this.tmphotSynctime2 = new System.Windows.Forms.DateTimePicker();
            this.tmphotSynctime1 = new System.Windows.Forms.DateTimePicker();
            this.lblhotSynctime1 = new System.Windows.Forms.Label();
            this.lblhotSynctime = new System.Windows.Forms.Label();
            this.dtphotSyncbackupdate = new System.Windows.Forms.DateTimePicker();
            this.radHostSyncbackupDate = new System.Windows.Forms.RadioButton();
            this.radHostSyncbackupDay = new System.Windows.Forms.RadioButton();
            this.pnlHotSync1 = new MeldaVex._0.DoubleBufferPanel();
            this.radHotSyncAutoSchedule = new System.Windows.Forms.RadioButton();
            this.radHotSyncmanulSchedule = new System.Windows.Forms.RadioButton();
            this.pnlMain = new MeldaVex._0.DoubleBufferPanel();
            this.PnlLock = new MeldaVex._0.DoubleBufferPanel();
            this.grpLock = new MeldaVex._0.DoubleBufferGroupBox();
            this.grpPasswordEntry = new MeldaVex._0.DoubleBufferGroupBox();
            this.TxtConPass = new System.Windows.Forms.TextBox();
            this.CmdLockUnlockRun = new System.Windows.Forms.Button();
            this.Txtpass = new System.Windows.Forms.TextBox();
            this.lblConfirmPassword = new System.Windows.Forms.Label();
            this.lblPassword = new System.Windows.Forms.Label();
            this.grpSelectDrive = new MeldaVex._0.DoubleBufferGroupBox();
            this.LstLockDrive = new MeldaVex._0.DriveComboBox();
            this.panel1 = new System.Windows.Forms.Panel();
            this.OptUnlock = new System.Windows.Forms.RadioButton();
            this.OptLock = new System.Windows.Forms.RadioButton();
            this.lblLockMsg1 = new System.Windows.Forms.Label();
            this.lblLockMsg = new System.Windows.Forms.Label();
            this.pnlSetting = new MeldaVex._0.DoubleBufferPanel();
            this.grpSetting2 = new MeldaVex._0.DoubleBufferGroupBox();
            this.cmblangg = new System.Windows.Forms.ComboBox();
            this.btnLangConfirm = new System.Windows.Forms.Button();
            this.lblSelLang = new System.Windows.Forms.Label();
            this.grpSetting1 = new MeldaVex._0.DoubleBufferGroupBox();
            this.lblAutoMin = new System.Windows.Forms.Label();
            this.lblAutoHours = new System.Windows.Forms.Label();
            this.cmbAutoMin = new System.Windows.Forms.ComboBox();
            this.lblAutoShut3 = new System.Windows.Forms.Label();
            this.btnAutoShutConfirm = new System.Windows.Forms.Button();
            this.cmbAutoShutHour = new System.Windows.Forms.ComboBox();
            this.radAutoShut3 = new System.Windows.Forms.RadioButton();
            this.radAutoShut2 = new System.Windows.Forms.RadioButton();
            this.lblAutoShut1 = new System.Windows.Forms.Label();
            this.tmrMaximizeWindow = new System.Windows.Forms.Timer(this.components);
            this.SplitContainer1.Panel1.SuspendLayout();
            this.SplitContainer1.Panel2.SuspendLayout();
            this.SplitContainer1.SuspendLayout();
            this.contextMenuStrip1.SuspendLayout();
            this.pnlBackup.SuspendLayout();
            this.grpbackup.SuspendLayout();
            this.grpbackp2.SuspendLayout();
            this.groupBox1.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.dtgBackup)).BeginInit();
            this.pnlbackup3.SuspendLayout();
            this.grpBackup1.SuspendLayout();
            this.pnlbackup1.SuspendLayout();
            this.pnlHotSync.SuspendLayout();
            this.grphotSync.SuspendLayout();
            this.grphotSync2.SuspendLayout();
            this.grphotSync3.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.dtgHotSync)).BeginInit();
            this.pnlHotSync3.SuspendLayout();
            this.grphotSync1.SuspendLayout();
            this.pnlHotSync1.SuspendLayout();
            this.PnlLock.SuspendLayout();
            this.grpLock.SuspendLayout();
            this.grpPasswordEntry.SuspendLayout();
            this.grpSelectDrive.SuspendLayout();
            this.panel1.SuspendLayout();
            this.pnlSetting.SuspendLayout();
            this.grpSetting2.SuspendLayout();
            this.grpSetting1.SuspendLayout();
            this.SuspendLayout();
            // 
            // SplitContainer1
            // 
            this.SplitContainer1.BackColor = System.Drawing.Color.Transparent;
            resources.ApplyResources(this.SplitContainer1, "SplitContainer1");
            this.SplitContainer1.FixedPanel = System.Windows.Forms.FixedPanel.Panel1;
            this.SplitContainer1.Name = "SplitContainer1";
            // 
            // SplitContainer1.Panel1
            // 
            this.SplitContainer1.Panel1.BackgroundImage = global::MeldaVex._0.Properties.Resources.top;
            resources.ApplyResources(this.SplitContainer1.Panel1, "SplitContainer1.Panel1");
            this.SplitContainer1.Panel1.Controls.Add(this.btnHelp);
            this.SplitContainer1.Panel1.Controls.Add(this.btnSettings);
            this.SplitContainer1.Panel1.Controls.Add(this.btnPrivateDisk);
            this.SplitContainer1.Panel1.Controls.Add(this.btnHotSync);
            this.SplitContainer1.Panel1.Controls.Add(this.btnBackup);
            this.HelpProvider1.SetShowHelp(this.SplitContainer1.Panel1, ((bool)(resources.GetObject("SplitContainer1.Panel1.ShowHelp"))));
            // 
            // SplitContainer1.Panel2
            // 
            this.SplitContainer1.Panel2.BackColor = System.Drawing.Color.Transparent;
            this.SplitContainer1.Panel2.Controls.Add(this.pnlBackup);
            this.SplitContainer1.Panel2.Controls.Add(this.pnlHotSync);
            this.SplitContainer1.Panel2.Controls.Add(this.pnlMain);
            this.SplitContainer1.Panel2.Controls.Add(this.PnlLock);
            this.SplitContainer1.Panel2.Controls.Add(this.pnlSetting);
            this.HelpProvider1.SetShowHelp(this.SplitContainer1.Panel2, ((bool)(resources.GetObject("SplitContainer1.Panel2.ShowHelp"))));
            this.HelpProvider1.SetShowHelp(this.SplitContainer1, ((bool)(resources.GetObject("SplitContainer1.ShowHelp"))));
            // 
            // btnHelp
            // 
            this.btnHelp.BackgroundImage = global::MeldaVex._0.Properties.Resources.help_button;
            resources.ApplyResources(this.btnHelp, "btnHelp");
            this.btnHelp.FlatAppearance.BorderSize = 0;
            this.btnHelp.FlatAppearance.CheckedBackColor = System.Drawing.Color.Transparent;
            this.btnHelp.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Transparent;
            this.btnHelp.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Transparent;
            this.btnHelp.Name = "btnHelp";
            this.HelpProvider1.SetShowHelp(this.btnHelp, ((bool)(resources.GetObject("btnHelp.ShowHelp"))));
            this.toolTip1.SetToolTip(this.btnHelp, resources.GetString("btnHelp.ToolTip"));
            this.btnHelp.UseVisualStyleBackColor = true;
            this.btnHelp.MouseLeave += new System.EventHandler(this.btnHelp_MouseLeave);
            this.btnHelp.Click += new System.EventHandler(this.btnHelp_Click);
            this.btnHelp.MouseEnter += new System.EventHandler(this.btnHelp_MouseEnter);
            // 
            // btnSettings
            // 
            this.btnSettings.BackgroundImage = global::MeldaVex._0.Properties.Resources.setting_button;
            resources.ApplyResources(this.btnSettings, "btnSettings");
            this.btnSettings.FlatAppearance.BorderSize = 0;
            this.btnSettings.FlatAppearance.CheckedBackColor = System.Drawing.Color.Transparent;
            this.btnSettings.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Transparent;
            this.btnSettings.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Transparent;
            this.btnSettings.Name = "btnSettings";
            this.HelpProvider1.SetShowHelp(this.btnSettings, ((bool)(resources.GetObject("btnSettings.ShowHelp"))));
            this.toolTip1.SetToolTip(this.btnSettings, resources.GetString("btnSettings.ToolTip"));
            this.btnSettings.UseVisualStyleBackColor = true;
            this.btnSettings.MouseLeave += new System.EventHandler(this.btnSettings_MouseLeave);
            this.btnSettings.Click += new System.EventHandler(this.btnSettings_Click);
            this.btnSettings.MouseEnter += new System.EventHandler(this.btnSettings_MouseEnter);
            // 
            // btnPrivateDisk
            // 
            this.btnPrivateDisk.BackgroundImage = global::MeldaVex._0.Properties.Resources.privatefolder_button;
            resources.ApplyResources(this.btnPrivateDisk, "btnPrivateDisk");
            this.btnPrivateDisk.FlatAppearance.BorderSize = 0;
            this.btnPrivateDisk.FlatAppearance.CheckedBackColor = System.Drawing.Color.Transparent;
            this.btnPrivateDisk.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Transparent;
            this.btnPrivateDisk.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Transparent;
            this.btnPrivateDisk.Name = "btnPrivateDisk";
            this.HelpProvider1.SetShowHelp(this.btnPrivateDisk, ((bool)(resources.GetObject("btnPrivateDisk.ShowHelp"))));
            this.toolTip1.SetToolTip(this.btnPrivateDisk, resources.GetString("btnPrivateDisk.ToolTip"));
            this.btnPrivateDisk.UseVisualStyleBackColor = true;
            this.btnPrivateDisk.MouseLeave += new System.EventHandler(this.btnPrivateDisk_MouseLeave);
            this.btnPrivateDisk.Click += new System.EventHandler(this.btnPrivateDisk_Click);
            this.btnPrivateDisk.MouseEnter += new System.EventHandler(this.btnPrivateDisk_MouseEnter);
            // 
            // btnHotSync
            // 
            this.btnHotSync.BackgroundImage = global::MeldaVex._0.Properties.Resources.hotsync_button;
            resources.ApplyResources(this.btnHotSync, "btnHotSync");
            this.btnHotSync.FlatAppearance.BorderSize = 0;
            this.btnHotSync.FlatAppearance.CheckedBackColor = System.Drawing.Color.Transparent;
            this.btnHotSync.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Transparent;
            this.btnHotSync.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Transparent;
            this.btnHotSync.Name = "btnHotSync";
            this.HelpProvider1.SetShowHelp(this.btnHotSync, ((bool)(resources.GetObject("btnHotSync.ShowHelp"))));
            this.toolTip1.SetToolTip(this.btnHotSync, resources.GetString("btnHotSync.ToolTip"));
            this.btnHotSync.UseVisualStyleBackColor = true;
            this.btnHotSync.MouseLeave += new System.EventHandler(this.btnHotSync_MouseLeave);
            this.btnHotSync.Click += new System.EventHandler(this.btnHotSync_Click);
            this.btnHotSync.MouseEnter += new System.EventHandler(this.btnHotSync_MouseEnter);
            // 
            // btnBackup
            // 
            this.btnBackup.BackgroundImage = global::MeldaVex._0.Properties.Resources.backup_button;
            resources.ApplyResources(this.btnBackup, "btnBackup");
            this.btnBackup.FlatAppearance.BorderSize = 0;
            this.btnBackup.FlatAppearance.CheckedBackColor = System.Drawing.Color.Transparent;
            this.btnBackup.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Transparent;
            this.btnBackup.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Transparent;
            this.btnBackup.Name = "btnBackup";
            this.HelpProvider1.SetShowHelp(this.btnBackup, ((bool)(resources.GetObject("btnBackup.ShowHelp"))));
            this.toolTip1.SetToolTip(this.btnBackup, resources.GetString("btnBackup.ToolTip"));
            this.btnBackup.UseVisualStyleBackColor = true;
            this.btnBackup.MouseLeave += new System.EventHandler(this.btnBackup_MouseLeave);
            this.btnBackup.Click += new System.EventHandler(this.btnBackup_Click);
            this.btnBackup.MouseEnter += new System.EventHandler(this.btnBackup_MouseEnter);
            // 
            // tmrAutoshut
            // 
            this.tmrAutoshut.Enabled = true;
            this.tmrAutoshut.Interval = 60000;
            this.tmrAutoshut.Tick += new System.EventHandler(this.tmrAutoshut_Tick);
            // 
            // tmrAdvancebackup
            // 
            this.tmrAdvancebackup.Interval = 60000;
            this.tmrAdvancebackup.Tick += new System.EventHandler(this.tmrAdvancebackup_Tick);
            // 
            // tnrHotSync
            // 
            this.tnrHotSync.Interval = 60000;
            this.tnrHotSync.Tick += new System.EventHandler(this.tnrHotSync_Tick);
            // 
            // NotifyIcon1
            // 
            this.NotifyIcon1.BalloonTipIcon = System.Windows.Forms.ToolTipIcon.Info;
            this.NotifyIcon1.ContextMenuStrip = this.contextMenuStrip1;
            resources.ApplyResources(this.NotifyIcon1, "NotifyIcon1");
            this.NotifyIcon1.MouseDoubleClick += new System.Windows.Forms.MouseEventHandler(this.NotifyIcon1_MouseDoubleClick);
            // 
            // contextMenuStrip1
            // 
            this.contextMenuStrip1.Items.AddRange(new System.Windows.Forms.ToolStripItem[] {
            this.cmsOpen,
            this.mnuExit});
            this.contextMenuStrip1.Name = "contextMenuStrip1";
            this.HelpProvider1.SetShowHelp(this.contextMenuStrip1, ((bool)(resources.GetObject("contextMenuStrip1.ShowHelp"))));
            this.contextMenuStrip1.ShowImageMargin = false;
            resources.ApplyResources(this.contextMenuStrip1, "contextMenuStrip1");
            // 
            // cmsOpen
            // 
            this.cmsOpen.BackColor = System.Drawing.Color.White;
            this.cmsOpen.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text;
            this.cmsOpen.Name = "cmsOpen";
            resources.ApplyResources(this.cmsOpen, "cmsOpen");
            this.cmsOpen.Click += new System.EventHandler(this.cmsOpen_Click);
            // 
            // mnuExit
            // 
            this.mnuExit.BackColor = System.Drawing.Color.White;
            this.mnuExit.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text;
            this.mnuExit.Name = "mnuExit";
            resources.ApplyResources(this.mnuExit, "mnuExit");
            this.mnuExit.Click += new System.EventHandler(this.mnuExit_Click);
            // 
            // HelpProvider1
            // 
            resources.ApplyResources(this.HelpProvider1, "HelpProvider1");
            // 
            // timer1
            // 
            this.timer1.Interval = 10000;
            this.timer1.Tick += new System.EventHandler(this.timer1_Tick);
            // 
            // cultureManager1
            // 
            this.cultureManager1.ManagedControl = this;
            // 
            // pnlBackup
            // 
            this.pnlBackup.Controls.Add(this.grpbackup);
            resources.ApplyResources(this.pnlBackup, "pnlBackup");
            this.pnlBackup.Name = "pnlBackup";
            this.HelpProvider1.SetShowHelp(this.pnlBackup, ((bool)(resources.GetObject("pnlBackup.ShowHelp"))));
            // 
            // grpbackup
            // 
            this.grpbackup.BackColor = System.Drawing.Color.Transparent;
            this.grpbackup.Controls.Add(this.grpbackp2);
            this.grpbackup.Controls.Add(this.grpBackup1);
            this.grpbackup.Controls.Add(this.pnlbackup1);
            resources.ApplyResources(this.grpbackup, "grpbackup");
            this.grpbackup.Name = "grpbackup";
            this.HelpProvider1.SetShowHelp(this.grpbackup, ((bool)(resources.GetObject("grpbackup.ShowHelp"))));
            this.grpbackup.TabStop = false;
            // 
            // grpbackp2
            // 
            this.grpbackp2.Controls.Add(this.groupBox1);
            this.grpbackp2.Controls.Add(this.pnlbackup3);
            resources.ApplyResources(this.grpbackp2, "grpbackp2");
            this.grpbackp2.Name = "grpbackp2";
            this.HelpProvider1.SetShowHelp(this.grpbackp2, ((bool)(resources.GetObject("grpbackp2.ShowHelp"))));
            this.grpbackp2.TabStop = false;
            // 
            // groupBox1
            // 
            this.groupBox1.Controls.Add(this.dtgBackup);
            this.groupBox1.Controls.Add(this.pgbProgressBar);
            this.groupBox1.Controls.Add(this.CmdBack);
            this.groupBox1.Controls.Add(this.CmdbackupDelete);
            resources.ApplyResources(this.groupBox1, "groupBox1");
            this.groupBox1.Name = "groupBox1";
            this.HelpProvider1.SetShowHelp(this.groupBox1, ((bool)(resources.GetObject("groupBox1.ShowHelp"))));
            this.groupBox1.TabStop = false;
            // 
            // dtgBackup
            // 
            this.dtgBackup.AllowUserToAddRows = false;
            this.dtgBackup.AllowUserToDeleteRows = false;
            this.dtgBackup.AllowUserToOrderColumns = true;
            dataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.False;
            this.dtgBackup.AlternatingRowsDefaultCellStyle = dataGridViewCellStyle1;
            this.dtgBackup.BackgroundColor = System.Drawing.Color.White;
            this.dtgBackup.Columns.AddRange(new System.Windows.Forms.DataGridViewColumn[] {
            this.clnbackupSource,
            this.clnBackupDestination,
            this.clnbackupStatus,
            this.clnBackupNextRun,
            this.clnBackuptime,
            this.clnbackupDayofMonth,
            this.clnType,
            this.clnbackupID});
            resources.ApplyResources(this.dtgBackup, "dtgBackup");
            this.dtgBackup.EnableHeadersVisualStyles = false;
            this.dtgBackup.MultiSelect = false;
            this.dtgBackup.Name = "dtgBackup";
            this.dtgBackup.ReadOnly = true;
            dataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft;
            dataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Control;
            dataGridViewCellStyle2.Font = new System.Drawing.Font("Verdana", 8.25F);
            dataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.WindowText;
            dataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight;
            dataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText;
            this.dtgBackup.RowHeadersDefaultCellStyle = dataGridViewCellStyle2;
            this.dtgBackup.RowHeadersVisible = false;
            dataGridViewCellStyle3.Font = new System.Drawing.Font("Verdana", 6.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            dataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.False;
            this.dtgBackup.RowsDefaultCellStyle = dataGridViewCellStyle3;
            this.dtgBackup.RowTemplate.DefaultCellStyle.WrapMode = System.Windows.Forms.DataGridViewTriState.False;
            this.dtgBackup.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect;
            this.HelpProvider1.SetShowHelp(this.dtgBackup, ((bool)(resources.GetObject("dtgBackup.ShowHelp"))));
            this.dtgBackup.SelectionChanged += new System.EventHandler(this.dtgBackup_SelectionChanged);
            // 
            // clnbackupSource
            // 
            resources.ApplyResources(this.clnbackupSource, "clnbackupSource");
            this.clnbackupSource.Name = "clnbackupSource";
            this.clnbackupSource.ReadOnly = true;
            // 
            // clnBackupDestination
            // 
            resources.ApplyResources(this.clnBackupDestination, "clnBackupDestination");
            this.clnBackupDestination.Name = "clnBackupDestination";
            this.clnBackupDestination.ReadOnly = true;
            // 
            // clnbackupStatus
            // 
            resources.ApplyResources(this.clnbackupStatus, "clnbackupStatus");
            this.clnbackupStatus.Name = "clnbackupStatus";
            this.clnbackupStatus.ReadOnly = true;
            // 
            // clnBackupNextRun
            // 
            this.clnBackupNextRun.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None;
            resources.ApplyResources(this.clnBackupNextRun, "clnBackupNextRun");
            this.clnBackupNextRun.Name = "clnBackupNextRun";
            this.clnBackupNextRun.ReadOnly = true;
            // 
            // clnBackuptime
            // 
            resources.ApplyResources(this.clnBackuptime, "clnBackuptime");
            this.clnBackuptime.Name = "clnBackuptime";
            this.clnBackuptime.ReadOnly = true;
            // 
            // clnbackupDayofMonth
            // 
            resources.ApplyResources(this.clnbackupDayofMonth, "clnbackupDayofMonth");
            this.clnbackupDayofMonth.Name = "clnbackupDayofMonth";
            this.clnbackupDayofMonth.ReadOnly = true;
            // 
            // clnType
            // 
            resources.ApplyResources(this.clnType, "clnType");
            this.clnType.Name = "clnType";
            this.clnType.ReadOnly = true;
            // 
            // clnbackupID
            // 
            resources.ApplyResources(this.clnbackupID, "clnbackupID");
            this.clnbackupID.Name = "clnbackupID";
            this.clnbackupID.ReadOnly = true;
            // 
            // pgbProgressBar
            // 
            resources.ApplyResources(this.pgbProgressBar, "pgbProgressBar");
            this.pgbProgressBar.Name = "pgbProgressBar";
            this.HelpProvider1.SetShowHelp(this.pgbProgressBar, ((bool)(resources.GetObject("pgbProgressBar.ShowHelp"))));
            this.pgbProgressBar.Style = System.Windows.Forms.ProgressBarStyle.Marquee;
            // 
            // CmdBack
            // 
            resources.ApplyResources(this.CmdBack, "CmdBack");
            this.CmdBack.FlatAppearance.BorderSize = 0;
            this.CmdBack.FlatAppearance.CheckedBackColor = System.Drawing.Color.Transparent;
            this.CmdBack.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Transparent;
            this.CmdBack.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Transparent;
            this.CmdBack.Name = "CmdBack";
            this.HelpProvider1.SetShowHelp(this.CmdBack, ((bool)(resources.GetObject("CmdBack.ShowHelp"))));
            this.CmdBack.UseVisualStyleBackColor = true;
            this.CmdBack.MouseLeave += new System.EventHandler(this.CmdBack_MouseLeave);
            this.CmdBack.Click += new System.EventHandler(this.CmdBack_Click);
            this.CmdBack.MouseEnter += new System.EventHandler(this.CmdBack_MouseEnter);
            // 
            // CmdbackupDelete
            // 
            resources.ApplyResources(this.CmdbackupDelete, "CmdbackupDelete");
            this.CmdbackupDelete.FlatAppearance.BorderSize = 0;
            this.CmdbackupDelete.FlatAppearance.CheckedBackColor = System.Drawing.Color.Transparent;
            this.CmdbackupDelete.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Transparent;
            this.CmdbackupDelete.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Transparent;
            this.CmdbackupDelete.Name = "CmdbackupDelete";
            this.HelpProvider1.SetShowHelp(this.CmdbackupDelete, ((bool)(resources.GetObject("CmdbackupDelete.ShowHelp"))));
            this.CmdbackupDelete.UseVisualStyleBackColor = true;
            this.CmdbackupDelete.MouseLeave += new System.EventHandler(this.CmdbackupDelete_MouseLeave);
            this.CmdbackupDelete.Click += new System.EventHandler(this.CmdbackupDelete_Click);
            this.CmdbackupDelete.MouseEnter += new System.EventHandler(this.CmdbackupDelete_MouseEnter);
            // 
            // pnlbackup3
            // 
            this.pnlbackup3.Controls.Add(this.TxtBackDest);
            this.pnlbackup3.Controls.Add(this.CmdbackupAdd);
            this.pnlbackup3.Controls.Add(this.CmdChooseDest);
            this.pnlbackup3.Controls.Add(this.CmdChooseSource);
            this.pnlbackup3.Controls.Add(this.TxtBackSource);
            this.pnlbackup3.Controls.Add(this.lblbackupto);
            this.pnlbackup3.Controls.Add(this.lblBackupSource);
            resources.ApplyResources(this.pnlbackup3, "pnlbackup3");
            this.pnlbackup3.Name = "pnlbackup3";
            this.HelpProvider1.SetShowHelp(this.pnlbackup3, ((bool)(resources.GetObject("pnlbackup3.ShowHelp"))));
            // 
            // TxtBackDest
            // 
            this.TxtBackDest.BackColor = System.Drawing.Color.White;
            resources.ApplyResources(this.TxtBackDest, "TxtBackDest");
            this.TxtBackDest.Name = "TxtBackDest";
            this.HelpProvider1.SetShowHelp(this.TxtBackDest, ((bool)(resources.GetObject("TxtBackDest.ShowHelp"))));
            // 
            // CmdbackupAdd
            // 
            this.CmdbackupAdd.FlatAppearance.BorderSize = 0;
            this.CmdbackupAdd.FlatAppearance.CheckedBackColor = System.Drawing.Color.Transparent;
            this.CmdbackupAdd.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Transparent;
            this.CmdbackupAdd.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Transparent;
            resources.ApplyResources(this.CmdbackupAdd, "CmdbackupAdd");
            this.CmdbackupAdd.Name = "CmdbackupAdd";
            this.HelpProvider1.SetShowHelp(this.CmdbackupAdd, ((bool)(resources.GetObject("CmdbackupAdd.ShowHelp"))));
            this.CmdbackupAdd.UseVisualStyleBackColor = true;
            this.CmdbackupAdd.MouseLeave += new System.EventHandler(this.CmdbackupAdd_MouseLeave);
            this.CmdbackupAdd.Click += new System.EventHandler(this.CmdbackupAdd_Click);
            this.CmdbackupAdd.MouseEnter += new System.EventHandler(this.CmdbackupAdd_MouseEnter);
            // 
            // CmdChooseDest
            // 
            this.CmdChooseDest.BackgroundImage = global::MeldaVex._0.Properties.Resources.browse;
            this.CmdChooseDest.FlatAppearance.BorderSize = 0;
            this.CmdChooseDest.FlatAppearance.CheckedBackColor = System.Drawing.Color.Transparent;
            this.CmdChooseDest.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Transparent;
            this.CmdChooseDest.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Transparent;
            resources.ApplyResources(this.CmdChooseDest, "CmdChooseDest");
            this.CmdChooseDest.Name = "CmdChooseDest";
            this.HelpProvider1.SetShowHelp(this.CmdChooseDest, ((bool)(resources.GetObject("CmdChooseDest.ShowHelp"))));
            this.CmdChooseDest.UseVisualStyleBackColor = true;
            this.CmdChooseDest.MouseLeave += new System.EventHandler(this.CmdChooseDest_MouseLeave);
            this.CmdChooseDest.Click += new System.EventHandler(this.CmdChooseDest_Click);
            this.CmdChooseDest.MouseEnter += new System.EventHandler(this.CmdChooseDest_MouseEnter);
            // 
            // CmdChooseSource
            // 
            this.CmdChooseSource.BackgroundImage = global::MeldaVex._0.Properties.Resources.browse;
            resources.ApplyResources(this.CmdChooseSource, "CmdChooseSource");
            this.CmdChooseSource.FlatAppearance.BorderSize = 0;
            this.CmdChooseSource.FlatAppearance.CheckedBackColor = System.Drawing.Color.Transparent;
            this.CmdChooseSource.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Transparent;
            this.CmdChooseSource.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Transparent;
            this.CmdChooseSource.Name = "CmdChooseSource";
            this.HelpProvider1.SetShowHelp(this.CmdChooseSource, ((bool)(resources.GetObject("CmdChooseSource.ShowHelp"))));
            this.CmdChooseSource.UseVisualStyleBackColor = true;
            this.CmdChooseSource.MouseLeave += new System.EventHandler(this.CmdChooseSource_MouseLeave);
            this.CmdChooseSource.Click += new System.EventHandler(this.CmdChooseSource_Click);
            this.CmdChooseSource.MouseEnter += new System.EventHandler(this.CmdChooseSource_MouseEnter);
            // 
            // TxtBackSource
            // 
            this.TxtBackSource.BackColor = System.Drawing.Color.White;
            resources.ApplyResources(this.TxtBackSource, "TxtBackSource");
            this.TxtBackSource.Name = "TxtBackSource";
            this.HelpProvider1.SetShowHelp(this.TxtBackSource, ((bool)(resources.GetObject("TxtBackSource.ShowHelp"))));
            // 
            // lblbackupto
            // 
            resources.ApplyResources(this.lblbackupto, "lblbackupto");
            this.lblbackupto.ForeColor = System.Drawing.Color.White;
            this.lblbackupto.Name = "lblbackupto";
            this.HelpProvider1.SetShowHelp(this.lblbackupto, ((bool)(resources.GetObject("lblbackupto.ShowHelp"))));
            // 
            // lblBackupSource
            // 
            resources.ApplyResources(this.lblBackupSource, "lblBackupSource");
            this.lblBackupSource.ForeColor = System.Drawing.Color.White;
            this.lblBackupSource.Name = "lblBackupSource";
            this.HelpProvider1.SetShowHelp(this.lblBackupSource, ((bool)(resources.GetObject("lblBackupSource.ShowHelp"))));
            // 
            // grpBackup1
            // 
            this.grpBackup1.Controls.Add(this.cmbday);
            this.grpBackup1.Controls.Add(this.tmpAssignBackupDay);
            this.grpBackup1.Controls.Add(this.tmpAssignBackupDate);
            this.grpBackup1.Controls.Add(this.label2);
            this.grpBackup1.Controls.Add(this.label1);
            this.grpBackup1.Controls.Add(this.dtpAssignBackupDate);
            this.grpBackup1.Controls.Add(this.radAssignBackupDate);
            this.grpBackup1.Controls.Add(this.radAssignBackupDay);
            resources.ApplyResources(this.grpBackup1, "grpBackup1");
            this.grpBackup1.Name = "grpBackup1";
            this.HelpProvider1.SetShowHelp(this.grpBackup1, ((bool)(resources.GetObject("grpBackup1.ShowHelp"))));
            this.grpBackup1.TabStop = false;
            // 
            // cmbday
            // 
            this.cmbday.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
            this.cmbday.FormattingEnabled = true;
            this.cmbday.Items.AddRange(new object[] {
            resources.GetString("cmbday.Items"),
            resources.GetString("cmbday.Items1"),
            resources.GetString("cmbday.Items2"),
            resources.GetString("cmbday.Items3"),
            resources.GetString("cmbday.Items4"),
            resources.GetString("cmbday.Items5"),
            resources.GetString("cmbday.Items6"),
            resources.GetString("cmbday.Items7"),
            resources.GetString("cmbday.Items8"),
            resources.GetString("cmbday.Items9"),
            resources.GetString("cmbday.Items10"),
            resources.GetString("cmbday.Items11"),
            resources.GetString("cmbday.Items12"),
            resources.GetString("cmbday.Items13"),
            resources.GetString("cmbday.Items14"),
            resources.GetString("cmbday.Items15"),
            resources.GetString("cmbday.Items16"),
            resources.GetString("cmbday.Items17"),
            resources.GetString("cmbday.Items18"),
            resources.GetString("cmbday.Items19"),
            resources.GetString("cmbday.Items20"),
            resources.GetString("cmbday.Items21"),
            resources.GetString("cmbday.Items22"),
            resources.GetString("cmbday.Items23"),
            resources.GetString("cmbday.Items24"),
            resources.GetString("cmbday.Items25"),
            resources.GetString("cmbday.Items26"),
            resources.GetString("cmbday.Items27"),
            resources.GetString("cmbday.Items28"),
            resources.GetString("cmbday.Items29"),
            resources.GetString("cmbday.Items30")});
            resources.ApplyResources(this.cmbday, "cmbday");
            this.cmbday.Name = "cmbday";
            this.HelpProvider1.SetShowHelp(this.cmbday, ((bool)(resources.GetObject("cmbday.ShowHelp"))));
            // 
            // tmpAssignBackupDay
            // 
            resources.ApplyResources(this.tmpAssignBackupDay, "tmpAssignBackupDay");
            this.tmpAssignBackupDay.Format = System.Windows.Forms.DateTimePickerFormat.Custom;
            this.tmpAssignBackupDay.Name = "tmpAssignBackupDay";
            this.HelpProvider1.SetShowHelp(this.tmpAssignBackupDay, ((bool)(resources.GetObject("tmpAssignBackupDay.ShowHelp"))));
            this.tmpAssignBackupDay.ShowUpDown = true;
            // 
            // tmpAssignBackupDate
            // 
            resources.ApplyResources(this.tmpAssignBackupDate, "tmpAssignBackupDate");
            this.tmpAssignBackupDate.Format = System.Windows.Forms.DateTimePickerFormat.Custom;
            this.tmpAssignBackupDate.Name = "tmpAssignBackupDate";
            this.HelpProvider1.SetShowHelp(this.tmpAssignBackupDate, ((bool)(resources.GetObject("tmpAssignBackupDate.ShowHelp"))));
            this.tmpAssignBackupDate.ShowUpDown = true;
            // 
            // label2
            // 
            resources.ApplyResources(this.label2, "label2");
            this.label2.ForeColor = System.Drawing.Color.White;
            this.label2.Name = "label2";
            this.HelpProvider1.SetShowHelp(this.label2, ((bool)(resources.GetObject("label2.ShowHelp"))));
            // 
            // label1
            // 
            resources.ApplyResources(this.label1, "label1");
            this.label1.ForeColor = System.Drawing.Color.White;
            this.label1.Name = "label1";
            this.HelpProvider1.SetShowHelp(this.label1, ((bool)(resources.GetObject("label1.ShowHelp"))));
            // 
            // dtpAssignBackupDate
            // 
            this.dtpAssignBackupDate.Format = System.Windows.Forms.DateTimePickerFormat.Short;
            resources.ApplyResources(this.dtpAssignBackupDate, "dtpAssignBackupDate");
            this.dtpAssignBackupDate.Name = "dtpAssignBackupDate";
            this.HelpProvider1.SetShowHelp(this.dtpAssignBackupDate, ((bool)(resources.GetObject("dtpAssignBackupDate.ShowHelp"))));
            // 
            // radAssignBackupDate
            // 
            resources.ApplyResources(this.radAssignBackupDate, "radAssignBackupDate");
            this.radAssignBackupDate.Checked = true;
            this.radAssignBackupDate.ForeColor = System.Drawing.Color.White;
            this.radAssignBackupDate.Name = "radAssignBackupDate";
            this.HelpProvider1.SetShowHelp(this.radAssignBackupDate, ((bool)(resources.GetObject("radAssignBackupDate.ShowHelp"))));
            this.radAssignBackupDate.TabStop = true;
            this.radAssignBackupDate.UseVisualStyleBackColor = true;
            this.radAssignBackupDate.CheckedChanged += new System.EventHandler(this.radAssignBackupDate_CheckedChanged);
            // 
            // radAssignBackupDay
            // 
            resources.ApplyResources(this.radAssignBackupDay, "radAssignBackupDay");
            this.radAssignBackupDay.ForeColor = System.Drawing.Color.White;
            this.radAssignBackupDay.Name = "radAssignBackupDay";
            this.HelpProvider1.SetShowHelp(this.radAssignBackupDay, ((bool)(resources.GetObject("radAssignBackupDay.ShowHelp"))));
            this.radAssignBackupDay.UseVisualStyleBackColor = true;
            this.radAssignBackupDay.CheckedChanged += new System.EventHandler(this.radAssignBackupDay_CheckedChanged);
            // 
            // pnlbackup1
            // 
            this.pnlbackup1.Controls.Add(this.radAdvance);
            this.pnlbackup1.Controls.Add(this.radmanual);
            resources.ApplyResources(this.pnlbackup1, "pnlbackup1");
            this.pnlbackup1.Name = "pnlbackup1";
            this.HelpProvider1.SetShowHelp(this.pnlbackup1, ((bool)(resources.GetObject("pnlbackup1.ShowHelp"))));
            // 
            // radAdvance
            // 
            resources.ApplyResources(this.radAdvance, "radAdvance");
            this.radAdvance.Checked = true;
            this.radAdvance.ForeColor = System.Drawing.Color.White;
            this.radAdvance.Name = "radAdvance";
            this.HelpProvider1.SetShowHelp(this.radAdvance, ((bool)(resources.GetObject("radAdvance.ShowHelp"))));
            this.radAdvance.TabStop = true;
            this.radAdvance.UseVisualStyleBackColor = true;
            this.radAdvance.CheckedChanged += new System.EventHandler(this.radAdvance_CheckedChanged);
            // 
            // radmanual
            // 
            resources.ApplyResources(this.radmanual, "radmanual");
            this.radmanual.ForeColor = System.Drawing.Color.White;
            this.radmanual.Name = "radmanual";
            this.HelpProvider1.SetShowHelp(this.radmanual, ((bool)(resources.GetObject("radmanual.ShowHelp"))));
            this.radmanual.UseVisualStyleBackColor = true;
            this.radmanual.CheckedChanged += new System.EventHandler(this.radmanual_CheckedChanged);
            // 
            // pnlHotSync
            // 
            this.pnlHotSync.Controls.Add(this.grphotSync);
            resources.ApplyResources(this.pnlHotSync, "pnlHotSync");
            this.pnlHotSync.Name = "pnlHotSync";
            this.HelpProvider1.SetShowHelp(this.pnlHotSync, ((bool)(resources.GetObject("pnlHotSync.ShowHelp"))));
            // 
            // grphotSync
            // 
            this.grphotSync.BackColor = System.Drawing.Color.Transparent;
            this.grphotSync.Controls.Add(this.grphotSync2);
            this.grphotSync.Controls.Add(this.grphotSync1);
            this.grphotSync.Controls.Add(this.pnlHotSync1);
            resources.ApplyResources(this.grphotSync, "grphotSync");
            this.grphotSync.Name = "grphotSync";
            this.HelpProvider1.SetShowHelp(this.grphotSync, ((bool)(resources.GetObject("grphotSync.ShowHelp"))));
            this.grphotSync.TabStop = false;
            // 
            // grphotSync2
            // 
            this.grphotSync2.Controls.Add(this.grphotSync3);
            this.grphotSync2.Controls.Add(this.pnlHotSync3);
            resources.ApplyResources(this.grphotSync2, "grphotSync2");
            this.grphotSync2.Name = "grphotSync2";
            this.HelpProvider1.SetShowHelp(this.grphotSync2, ((bool)(resources.GetObject("grphotSync2.ShowHelp"))));
            this.grphotSync2.TabStop = false;
            // 
            // grphotSync3
            // 
            this.grphotSync3.Controls.Add(this.dtgHotSync);
            this.grphotSync3.Controls.Add(this.pgbHotsync);
            this.grphotSync3.Controls.Add(this.btnSynchronisation);
            this.grphotSync3.Controls.Add(this.btnSyncDelete);
            resources.ApplyResources(this.grphotSync3, "grphotSync3");
            this.grphotSync3.Name = "grphotSync3";
            this.HelpProvider1.SetShowHelp(this.grphotSync3, ((bool)(resources.GetObject("grphotSync3.ShowHelp"))));
            this.grphotSync3.TabStop = false;
            // 
            // dtgHotSync
            // 
            this.dtgHotSync.AllowUserToAddRows = false;
            this.dtgHotSync.AllowUserToDeleteRows = false;
            this.dtgHotSync.AllowUserToOrderColumns = true;
            dataGridViewCellStyle4.WrapMode = System.Windows.Forms.DataGridViewTriState.False;
            this.dtgHotSync.AlternatingRowsDefaultCellStyle = dataGridViewCellStyle4;
            this.dtgHotSync.BackgroundColor = System.Drawing.Color.White;
            dataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft;
            dataGridViewCellStyle5.BackColor = System.Drawing.SystemColors.Control;
            dataGridViewCellStyle5.Font = new System.Drawing.Font("Verdana", 8.25F);
            dataGridViewCellStyle5.ForeColor = System.Drawing.SystemColors.WindowText;
            dataGridViewCellStyle5.SelectionBackColor = System.Drawing.SystemColors.Highlight;
            dataGridViewCellStyle5.SelectionForeColor = System.Drawing.SystemColors.HighlightText;
            this.dtgHotSync.ColumnHeadersDefaultCellStyle = dataGridViewCellStyle5;
            this.dtgHotSync.Columns.AddRange(new System.Windows.Forms.DataGridViewColumn[] {
            this.dataGridViewTextBoxColumn1,
            this.dataGridViewTextBoxColumn2,
            this.clnDirection,
            this.dataGridViewTextBoxColumn3,
            this.dataGridViewTextBoxColumn4,
            this.dataGridViewTextBoxColumn5,
            this.dataGridViewTextBoxColumn6,
            this.dataGridViewTextBoxColumn7,
            this.dataGridViewTextBoxColumn8});
            resources.ApplyResources(this.dtgHotSync, "dtgHotSync");
            this.dtgHotSync.EnableHeadersVisualStyles = false;
            this.dtgHotSync.MultiSelect = false;
            this.dtgHotSync.Name = "dtgHotSync";
            this.dtgHotSync.ReadOnly = true;
            dataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft;
            dataGridViewCellStyle6.BackColor = System.Drawing.SystemColors.Control;
            dataGridViewCellStyle6.Font = new System.Drawing.Font("Verdana", 8.25F);
            dataGridViewCellStyle6.ForeColor = System.Drawing.SystemColors.WindowText;
            dataGridViewCellStyle6.SelectionBackColor = System.Drawing.SystemColors.Highlight;
            dataGridViewCellStyle6.SelectionForeColor = System.Drawing.SystemColors.HighlightText;
            this.dtgHotSync.RowHeadersDefaultCellStyle = dataGridViewCellStyle6;
            this.dtgHotSync.RowHeadersVisible = false;
            dataGridViewCellStyle7.Font = new System.Drawing.Font("Verdana", 6.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            dataGridViewCellStyle7.WrapMode = System.Windows.Forms.DataGridViewTriState.False;
            this.dtgHotSync.RowsDefaultCellStyle = dataGridViewCellStyle7;
            this.dtgHotSync.RowTemplate.DefaultCellStyle.WrapMode = System.Windows.Forms.DataGridViewTriState.False;
            this.dtgHotSync.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect;
            this.HelpProvider1.SetShowHelp(this.dtgHotSync, ((bool)(resources.GetObject("dtgHotSync.ShowHelp"))));
            this.dtgHotSync.SelectionChanged += new System.EventHandler(this.dtgHotSync_SelectionChanged);
            this.dtgHotSync.CellContentClick += new System.Windows.Forms.DataGridViewCellEventHandler(this.dtgHotSync_CellContentClick);
            // 
            // dataGridViewTextBoxColumn1
            // 
            resources.ApplyResources(this.dataGridViewTextBoxColumn1, "dataGridViewTextBoxColumn1");
            this.dataGridViewTextBoxColumn1.Name = "dataGridViewTextBoxColumn1";
            this.dataGridViewTextBoxColumn1.ReadOnly = true;
            // 
            // dataGridViewTextBoxColumn2
            // 
            resources.ApplyResources(this.dataGridViewTextBoxColumn2, "dataGridViewTextBoxColumn2");
            this.dataGridViewTextBoxColumn2.Name = "dataGridViewTextBoxColumn2";
            this.dataGridViewTextBoxColumn2.ReadOnly = true;
            // 
            // clnDirection
            // 
            resources.ApplyResources(this.clnDirection, "clnDirection");
            this.clnDirection.Name = "clnDirection";
            this.clnDirection.ReadOnly = true;
            // 
            // dataGridViewTextBoxColumn3
            // 
            resources.ApplyResources(this.dataGridViewTextBoxColumn3, "dataGridViewTextBoxColumn3");
            this.dataGridViewTextBoxColumn3.Name = "dataGridViewTextBoxColumn3";
            this.dataGridViewTextBoxColumn3.ReadOnly = true;
            // 
            // dataGridViewTextBoxColumn4
            // 
            resources.ApplyResources(this.dataGridViewTextBoxColumn4, "dataGridViewTextBoxColumn4");
            this.dataGridViewTextBoxColumn4.Name = "dataGridViewTextBoxColumn4";
            this.dataGridViewTextBoxColumn4.ReadOnly = true;
            // 
            // dataGridViewTextBoxColumn5
            // 
            resources.ApplyResources(this.dataGridViewTextBoxColumn5, "dataGridViewTextBoxColumn5");
            this.dataGridViewTextBoxColumn5.Name = "dataGridViewTextBoxColumn5";
            this.dataGridViewTextBoxColumn5.ReadOnly = true;
            // 
            // dataGridViewTextBoxColumn6
            // 
            resources.ApplyResources(this.dataGridViewTextBoxColumn6, "dataGridViewTextBoxColumn6");
            this.dataGridViewTextBoxColumn6.Name = "dataGridViewTextBoxColumn6";
            this.dataGridViewTextBoxColumn6.ReadOnly = true;
            // 
            // dataGridViewTextBoxColumn7
            // 
            resources.ApplyResources(this.dataGridViewTextBoxColumn7, "dataGridViewTextBoxColumn7");
            this.dataGridViewTextBoxColumn7.Name = "dataGridViewTextBoxColumn7";
            this.dataGridViewTextBoxColumn7.ReadOnly = true;
            // 
            // dataGridViewTextBoxColumn8
            // 
            resources.ApplyResources(this.dataGridViewTextBoxColumn8, "dataGridViewTextBoxColumn8");
            this.dataGridViewTextBoxColumn8.Name = "dataGridViewTextBoxColumn8";
            this.dataGridViewTextBoxColumn8.ReadOnly = true;
            // 
            // pgbHotsync
            // 
            resources.ApplyResources(this.pgbHotsync, "pgbHotsync");
            this.pgbHotsync.Name = "pgbHotsync";
            this.HelpProvider1.SetShowHelp(this.pgbHotsync, ((bool)(resources.GetObject("pgbHotsync.ShowHelp"))));
            this.pgbHotsync.Style = System.Windows.Forms.ProgressBarStyle.Marquee;
            // 
            // btnSynchronisation
            // 
            resources.ApplyResources(this.btnSynchronisation, "btnSynchronisation");
            this.btnSynchronisation.FlatAppearance.BorderSize = 0;
            this.btnSynchronisation.FlatAppearance.CheckedBackColor = System.Drawing.Color.Transparent;
            this.btnSynchronisation.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Transparent;
            this.btnSynchronisation.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Transparent;
            this.btnSynchronisation.Name = "btnSynchronisation";
            this.HelpProvider1.SetShowHelp(this.btnSynchronisation, ((bool)(resources.GetObject("btnSynchronisation.ShowHelp"))));
            this.btnSynchronisation.UseVisualStyleBackColor = true;
            this.btnSynchronisation.MouseLeave += new System.EventHandler(this.btnSynchronisation_MouseLeave);
            this.btnSynchronisation.Click += new System.EventHandler(this.btnSynchronisation_Click);
            this.btnSynchronisation.MouseEnter += new System.EventHandler(this.btnSynchronisation_MouseEnter);
            // 
            // btnSyncDelete
            // 
            resources.ApplyResources(this.btnSyncDelete, "btnSyncDelete");
            this.btnSyncDelete.FlatAppearance.BorderSize = 0;
            this.btnSyncDelete.FlatAppearance.CheckedBackColor = System.Drawing.Color.Transparent;
            this.btnSyncDelete.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Transparent;
            this.btnSyncDelete.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Transparent;
            this.btnSyncDelete.Name = "btnSyncDelete";
            this.HelpProvider1.SetShowHelp(this.btnSyncDelete, ((bool)(resources.GetObject("btnSyncDelete.ShowHelp"))));
            this.btnSyncDelete.UseVisualStyleBackColor = true;
            this.btnSyncDelete.MouseLeave += new System.EventHandler(this.btnSyncDelete_MouseLeave);
            this.btnSyncDelete.Click += new System.EventHandler(this.btnSyncDelete_Click);
            this.btnSyncDelete.MouseEnter += new System.EventHandler(this.btnSyncDelete_MouseEnter);
            // 
            // pnlHotSync3
            // 
            this.pnlHotSync3.Controls.Add(this.radSourcetoDest);
            this.pnlHotSync3.Controls.Add(this.radbiletral);
            this.pnlHotSync3.Controls.Add(this.txtHostSyncDest);
            this.pnlHotSync3.Controls.Add(this.btnhotSyncAdd);
            this.pnlHotSync3.Controls.Add(this.btnhotSyncBrowse2);
            this.pnlHotSync3.Controls.Add(this.btnhotSyncBrowse1);
            this.pnlHotSync3.Controls.Add(this.txtHostSyncsource);
            this.pnlHotSync3.Controls.Add(this.label3);
            this.pnlHotSync3.Controls.Add(this.label4);
            resources.ApplyResources(this.pnlHotSync3, "pnlHotSync3");
            this.pnlHotSync3.Name = "pnlHotSync3";
            this.HelpProvider1.SetShowHelp(this.pnlHotSync3, ((bool)(resources.GetObject("pnlHotSync3.ShowHelp"))));
            // 
            // radSourcetoDest
            // 
            resources.ApplyResources(this.radSourcetoDest, "radSourcetoDest");
            this.radSourcetoDest.Checked = true;
            this.radSourcetoDest.ForeColor = System.Drawing.Color.White;
            this.radSourcetoDest.Name = "radSourcetoDest";
            this.radSourcetoDest.TabStop = true;
            this.HelpProvider1.SetShowHelp(this.radSourcetoDest, ((bool)(resources.GetObject("radSourcetoDest.ShowHelp"))));
            this.radSourcetoDest.UseVisualStyleBackColor = true;
            // 
            // radbiletral
            // 
            resources.ApplyResources(this.radbiletral, "radbiletral");
            this.radbiletral.ForeColor = System.Drawing.Color.White;
            this.radbiletral.Name = "radbiletral";
            this.HelpProvider1.SetShowHelp(this.radbiletral, ((bool)(resources.GetObject("radbiletral.ShowHelp"))));
            this.radbiletral.UseVisualStyleBackColor = true;
            // 
            // txtHostSyncDest
            // 
            this.txtHostSyncDest.BackColor = System.Drawing.Color.White;
            resources.ApplyResources(this.txtHostSyncDest, "txtHostSyncDest");
            this.txtHostSyncDest.Name = "txtHostSyncDest";
            this.HelpProvider1.SetShowHelp(this.txtHostSyncDest, ((bool)(resources.GetObject("txtHostSyncDest.ShowHelp"))));
            // 
            // btnhotSyncAdd
            // 
            this.btnhotSyncAdd.FlatAppearance.BorderSize = 0;
            this.btnhotSyncAdd.FlatAppearance.CheckedBackColor = System.Drawing.Color.Transparent;
            this.btnhotSyncAdd.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Transparent;
            this.btnhotSyncAdd.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Transparent;
            resources.ApplyResources(this.btnhotSyncAdd, "btnhotSyncAdd");
            this.btnhotSyncAdd.Name = "btnhotSyncAdd";
            this.HelpProvider1.SetShowHelp(this.btnhotSyncAdd, ((bool)(resources.GetObject("btnhotSyncAdd.ShowHelp"))));
            this.btnhotSyncAdd.UseVisualStyleBackColor = true;
            this.btnhotSyncAdd.MouseLeave += new System.EventHandler(this.btnhotSyncAdd_MouseLeave);
            this.btnhotSyncAdd.Click += new System.EventHandler(this.btnhotSyncAdd_Click);
            this.btnhotSyncAdd.MouseEnter += new System.EventHandler(this.btnhotSyncAdd_MouseEnter);
            // 
            // btnhotSyncBrowse2
            // 
            this.btnhotSyncBrowse2.BackgroundImage = global::MeldaVex._0.Properties.Resources.browse;
            this.btnhotSyncBrowse2.FlatAppearance.BorderSize = 0;
            this.btnhotSyncBrowse2.FlatAppearance.CheckedBackColor = System.Drawing.Color.Transparent;
            this.btnhotSyncBrowse2.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Transparent;
            this.btnhotSyncBrowse2.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Transparent;
            resources.ApplyResources(this.btnhotSyncBrowse2, "btnhotSyncBrowse2");
            this.btnhotSyncBrowse2.Name = "btnhotSyncBrowse2";
            this.HelpProvider1.SetShowHelp(this.btnhotSyncBrowse2, ((bool)(resources.GetObject("btnhotSyncBrowse2.ShowHelp"))));
            this.btnhotSyncBrowse2.UseVisualStyleBackColor = true;
            this.btnhotSyncBrowse2.MouseLeave += new System.EventHandler(this.btnhotSyncBrowse2_MouseLeave);
            this.btnhotSyncBrowse2.Click += new System.EventHandler(this.btnhotSyncBrowse2_Click);
            this.btnhotSyncBrowse2.MouseEnter += new System.EventHandler(this.btnhotSyncBrowse2_MouseEnter);
            // 
            // btnhotSyncBrowse1
            // 
            this.btnhotSyncBrowse1.BackgroundImage = global::MeldaVex._0.Properties.Resources.browse;
            resources.ApplyResources(this.btnhotSyncBrowse1, "btnhotSyncBrowse1");
            this.btnhotSyncBrowse1.FlatAppearance.BorderSize = 0;
            this.btnhotSyncBrowse1.FlatAppearance.CheckedBackColor = System.Drawing.Color.Transparent;
            this.btnhotSyncBrowse1.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Transparent;
            this.btnhotSyncBrowse1.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Transparent;
            this.btnhotSyncBrowse1.Name = "btnhotSyncBrowse1";
            this.HelpProvider1.SetShowHelp(this.btnhotSyncBrowse1, ((bool)(resources.GetObject("btnhotSyncBrowse1.ShowHelp"))));
            this.btnhotSyncBrowse1.UseVisualStyleBackColor = true;
            this.btnhotSyncBrowse1.MouseLeave += new System.EventHandler(this.btnhotSyncBrowse1_MouseLeave);
            this.btnhotSyncBrowse1.Click += new System.EventHandler(this.btnhotSyncBrowse1_Click);
            this.btnhotSyncBrowse1.MouseEnter += new System.EventHandler(this.btnhotSyncBrowse1_MouseEnter);
            // 
            // txtHostSyncsource
            // 
            this.txtHostSyncsource.BackColor = System.Drawing.Color.White;
            resources.ApplyResources(this.txtHostSyncsource, "txtHostSyncsource");
            this.txtHostSyncsource.Name = "txtHostSyncsource";
            this.HelpProvider1.SetShowHelp(this.txtHostSyncsource, ((bool)(resources.GetObject("txtHostSyncsource.ShowHelp"))));
            // 
            // label3
            // 
            resources.ApplyResources(this.label3, "label3");
            this.label3.ForeColor = System.Drawing.Color.White;
            this.label3.Name = "label3";
            this.HelpProvider1.SetShowHelp(this.label3, ((bool)(resources.GetObject("label3.ShowHelp"))));
            // 
            // label4
            // 
            resources.ApplyResources(this.label4, "label4");
            this.label4.ForeColor = System.Drawing.Color.White;
            this.label4.Name = "label4";
            this.HelpProvider1.SetShowHelp(this.label4, ((bool)(resources.GetObject("label4.ShowHelp"))));
            // 
            // grphotSync1
            // 
            this.grphotSync1.Controls.Add(this.cmbHotSync);
            this.grphotSync1.Controls.Add(this.tmphotSynctime2);
            this.grphotSync1.Controls.Add(this.tmphotSynctime1);
            this.grphotSync1.Controls.Add(this.lblhotSynctime1);
            this.grphotSync1.Controls.Add(this.lblhotSynctime);
            this.grphotSync1.Controls.Add(this.dtphotSyncbackupdate);
            this.grphotSync1.Controls.Add(this.radHostSyncbackupDate);
            this.grphotSync1.Controls.Add(this.radHostSyncbackupDay);
            resources.ApplyResources(this.grphotSync1, "grphotSync1");
            this.grphotSync1.Name = "grphotSync1";
            this.HelpProvider1.SetShowHelp(this.grphotSync1, ((bool)(resources.GetObject("grphotSync1.ShowHelp"))));
            this.grphotSync1.TabStop = false;
            // 
            // cmbHotSync
            // 
            this.cmbHotSync.FormattingEnabled = true;
            this.cmbHotSync.Items.AddRange(new object[] {
            resources.GetString("cmbHotSync.Items"),
            resources.GetString("cmbHotSync.Items1"),
            resources.GetString("cmbHotSync.Items2"),
            resources.GetString("cmbHotSync.Items3"),
            resources.GetString("cmbHotSync.Items4"),
            resources.GetString("cmbHotSync.Items5"),
            resources.GetString("cmbHotSync.Items6"),
            resources.GetString("cmbHotSync.Items7"),
            resources.GetString("cmbHotSync.Items8"),
            resources.GetString("cmbHotSync.Items9"),
            resources.GetString("cmbHotSync.Items10"),
            resources.GetString("cmbHotSync.Items11"),
            resources.GetString("cmbHotSync.Items12"),
            resources.GetString("cmbHotSync.Items13"),
            resources.GetString("cmbHotSync.Items14"),
            resources.GetString("cmbHotSync.Items15"),
            resources.GetString("cmbHotSync.Items16"),
            resources.GetString("cmbHotSync.Items17"),
            resources.GetString("cmbHotSync.Items18"),
            resources.GetString("cmbHotSync.Items19"),
            resources.GetString("cmbHotSync.Items20"),
            resources.GetString("cmbHotSync.Items21"),
            resources.GetString("cmbHotSync.Items22"),
            resources.GetString("cmbHotSync.Items23"),
            resources.GetString("cmbHotSync.Items24"),
            resources.GetString("cmbHotSync.Items25"),
            resources.GetString("cmbHotSync.Items26"),
            resources.GetString("cmbHotSync.Items27"),
            resources.GetString("cmbHotSync.Items28"),
            resources.GetString("cmbHotSync.Items29"),
            resources.GetString("cmbHotSync.Items30")});
            resources.ApplyResources(this.cmbHotSync, "cmbHotSync");
            this.cmbHotSync.Name = "cmbHotSync";
            this.HelpProvider1.SetShowHelp(this.cmbHotSync, ((bool)(resources.GetObject("cmbHotSync.ShowHelp"))));
            // 
            // tmphotSynctime2
            // 
            resources.ApplyResources(this.tmphotSynctime2, "tmphotSynctime2");
            this.tmphotSynctime2.Format = System.Windows.Forms.DateTimePickerFormat.Custom;
            this.tmphotSynctime2.Name = "tmphotSynctime2";
            this.HelpProvider1.SetShowHelp(this.tmphotSynctime2, ((bool)(resources.GetObject("tmphotSynctime2.ShowHelp"))));
            this.tmphotSynctime2.ShowUpDown = true;
            // 
            // tmphotSynctime1
            // 
            resources.ApplyResources(this.tmphotSynctime1, "tmphotSynctime1");
            this.tmphotSynctime1.Format = System.Windows.Forms.DateTimePickerFormat.Custom;
            this.tmphotSynctime1.Name = "tmphotSynctime1";
            this.HelpProvider1.SetShowHelp(this.tmphotSynctime1, ((bool)(resources.GetObject("tmphotSynctime1.ShowHelp"))));
            this.tmphotSynctime1.ShowUpDown = true;
            this.tmphotSynctime1.ValueChanged += new System.EventHandler(this.tmphotSynctime1_ValueChanged);
            // 
            // lblhotSynctime1
            // 
            resources.ApplyResources(this.lblhotSynctime1, "lblhotSynctime1");
            this.lblhotSynctime1.ForeColor = System.Drawing.Color.White;
            this.lblhotSynctime1.Name = "lblhotSynctime1";
            this.HelpProvider1.SetShowHelp(this.lblhotSynctime1, ((bool)(resources.GetObject("lblhotSynctime1.ShowHelp"))));
            // 
            // lblhotSynctime
            // 
            resources.ApplyResources(this.lblhotSynctime, "lblhotSynctime");
            this.lblhotSynctime.ForeColor = System.Drawing.Color.White;
            this.lblhotSynctime.Name = "lblhotSynctime";
            this.HelpProvider1.SetShowHelp(this.lblhotSynctime, ((bool)(resources.GetObject("lblhotSynctime.ShowHelp"))));
            // 
            // dtphotSyncbackupdate
            // 
            this.dtphotSyncbackupdate.Format = System.Windows.Forms.DateTimePickerFormat.Short;
            resources.ApplyResources(this.dtphotSyncbackupdate, "dtphotSyncbackupdate");
            this.dtphotSyncbackupdate.Name = "dtphotSyncbackupdate";
            this.HelpProvider1.SetShowHelp(this.dtphotSyncbackupdate, ((bool)(resources.GetObject("dtphotSyncbackupdate.ShowHelp"))));
            // 
            // radHostSyncbackupDate
            // 
            resources.ApplyResources(this.radHostSyncbackupDate, "radHostSyncbackupDate");
            this.radHostSyncbackupDate.Checked = true;
            this.radHostSyncbackupDate.ForeColor = System.Drawing.Color.White;
            this.radHostSyncbackupDate.Name = "radHostSyncbackupDate";
            this.radHostSyncbackupDate.TabStop = true;
            this.HelpProvider1.SetShowHelp(this.radHostSyncbackupDate, ((bool)(resources.GetObject("radHostSyncbackupDate.ShowHelp"))));
            this.radHostSyncbackupDate.UseVisualStyleBackColor = true;
            this.radHostSyncbackupDate.CheckedChanged += new System.EventHandler(this.radHostSyncbackupDate_CheckedChanged);
            // 
            // radHostSyncbackupDay
            // 
            resources.ApplyResources(this.radHostSyncbackupDay, "radHostSyncbackupDay");
            this.radHostSyncbackupDay.ForeColor = System.Drawing.Color.White;
            this.radHostSyncbackupDay.Name = "radHostSyncbackupDay";
            this.HelpProvider1.SetShowHelp(this.radHostSyncbackupDay, ((bool)(resources.GetObject("radHostSyncbackupDay.ShowHelp"))));
            this.radHostSyncbackupDay.UseVisualStyleBackColor = true;
            this.radHostSyncbackupDay.CheckedChanged += new System.EventHandler(this.radHostSyncbackupDay_CheckedChanged);
            // 
            // pnlHotSync1
            // 
            this.pnlHotSync1.Controls.Add(this.radHotSyncAutoSchedule);
            this.pnlHotSync1.Controls.Add(this.radHotSyncmanulSchedule);
            resources.ApplyResources(this.pnlHotSync1, "pnlHotSync1");
            this.pnlHotSync1.Name = "pnlHotSync1";
            this.HelpProvider1.SetShowHelp(this.pnlHotSync1, ((bool)(resources.GetObject("pnlHotSync1.ShowHelp"))));
            // 
            // radHotSyncAutoSchedule
            // 
            resources.ApplyResources(this.radHotSyncAutoSchedule, "radHotSyncAutoSchedule");
            this.radHotSyncAutoSchedule.Checked = true;
            this.radHotSyncAutoSchedule.ForeColor = System.Drawing.Color.White;
            this.radHotSyncAutoSchedule.Name = "radHotSyncAutoSchedule";
            this.radHotSyncAutoSchedule.TabStop = true;
            this.HelpProvider1.SetShowHelp(this.radHotSyncAutoSchedule, ((bool)(resources.GetObject("radHotSyncAutoSchedule.ShowHelp"))));
            this.radHotSyncAutoSchedule.UseVisualStyleBackColor = true;
            this.radHotSyncAutoSchedule.CheckedChanged += new System.EventHandler(this.radHotSyncAutoSchedule_CheckedChanged);
            // 
            // radHotSyncmanulSchedule
            // 
            resources.ApplyResources(this.radHotSyncmanulSchedule, "radHotSyncmanulSchedule");
            this.radHotSyncmanulSchedule.ForeColor = System.Drawing.Color.White;
            this.radHotSyncmanulSchedule.Name = "radHotSyncmanulSchedule";
            this.HelpProvider1.SetShowHelp(this.radHotSyncmanulSchedule, ((bool)(resources.GetObject("radHotSyncmanulSchedule.ShowHelp"))));
            this.radHotSyncmanulSchedule.UseVisualStyleBackColor = true;
            this.radHotSyncmanulSchedule.CheckedChanged += new System.EventHandler(this.radHotSyncmanulSchedule_CheckedChanged);
            // 
            // pnlMain
            // 
            this.pnlMain.BackgroundImage = global::MeldaVex._0.Properties.Resources.middle_1;
            resources.ApplyResources(this.pnlMain, "pnlMain");
            this.pnlMain.Name = "pnlMain";
            this.HelpProvider1.SetShowHelp(this.pnlMain, ((bool)(resources.GetObject("pnlMain.ShowHelp"))));
            // 
            // PnlLock
            // 
            this.PnlLock.BackColor = System.Drawing.Color.Transparent;
            this.PnlLock.Controls.Add(this.grpLock);
            resources.ApplyResources(this.PnlLock, "PnlLock");
            this.PnlLock.Name = "PnlLock";
            this.HelpProvider1.SetShowHelp(this.PnlLock, ((bool)(resources.GetObject("PnlLock.ShowHelp"))));
            // 
            // grpLock
            // 
            this.grpLock.Controls.Add(this.grpPasswordEntry);
            this.grpLock.Controls.Add(this.grpSelectDrive);
            this.grpLock.Controls.Add(this.panel1);
            this.grpLock.Controls.Add(this.lblLockMsg1);
            this.grpLock.Controls.Add(this.lblLockMsg);
            resources.ApplyResources(this.grpLock, "grpLock");
            this.grpLock.Name = "grpLock";
            this.HelpProvider1.SetShowHelp(this.grpLock, ((bool)(resources.GetObject("grpLock.ShowHelp"))));
            this.grpLock.TabStop = false;
            // 
            // grpPasswordEntry
            // 
            this.grpPasswordEntry.Controls.Add(this.TxtConPass);
            this.grpPasswordEntry.Controls.Add(this.CmdLockUnlockRun);
            this.grpPasswordEntry.Controls.Add(this.Txtpass);
            this.grpPasswordEntry.Controls.Add(this.lblConfirmPassword);
            this.grpPasswordEntry.Controls.Add(this.lblPassword);
            resources.ApplyResources(this.grpPasswordEntry, "grpPasswordEntry");
            this.grpPasswordEntry.Name = "grpPasswordEntry";
            this.HelpProvider1.SetShowHelp(this.grpPasswordEntry, ((bool)(resources.GetObject("grpPasswordEntry.ShowHelp"))));
            this.grpPasswordEntry.TabStop = false;
            // 
            // TxtConPass
            // 
            this.TxtConPass.BackColor = System.Drawing.SystemColors.InactiveBorder;
            resources.ApplyResources(this.TxtConPass, "TxtConPass");
            this.TxtConPass.Name = "TxtConPass";
            this.HelpProvider1.SetShowHelp(this.TxtConPass, ((bool)(resources.GetObject("TxtConPass.ShowHelp"))));
            // 
            // CmdLockUnlockRun
            // 
            resources.ApplyResources(this.CmdLockUnlockRun, "CmdLockUnlockRun");
            this.CmdLockUnlockRun.FlatAppearance.BorderSize = 0;
            this.CmdLockUnlockRun.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Transparent;
            this.CmdLockUnlockRun.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Transparent;
            this.CmdLockUnlockRun.Name = "CmdLockUnlockRun";
            this.HelpProvider1.SetShowHelp(this.CmdLockUnlockRun, ((bool)(resources.GetObject("CmdLockUnlockRun.ShowHelp"))));
            this.CmdLockUnlockRun.UseVisualStyleBackColor = true;
            this.CmdLockUnlockRun.MouseLeave += new System.EventHandler(this.CmdLockUnlockRun_MouseLeave);
            this.CmdLockUnlockRun.Click += new System.EventHandler(this.CmdLockUnlockRun_Click);
            this.CmdLockUnlockRun.MouseEnter += new System.EventHandler(this.CmdLockUnlockRun_MouseEnter);
            // 
            // Txtpass
            // 
            this.Txtpass.BackColor = System.Drawing.SystemColors.InactiveBorder;
            resources.ApplyResources(this.Txtpass, "Txtpass");
            this.Txtpass.Name = "Txtpass";
            this.HelpProvider1.SetShowHelp(this.Txtpass, ((bool)(resources.GetObject("Txtpass.ShowHelp"))));
            // 
            // lblConfirmPassword
            // 
            resources.ApplyResources(this.lblConfirmPassword, "lblConfirmPassword");
            this.lblConfirmPassword.ForeColor = System.Drawing.Color.White;
            this.lblConfirmPassword.Name = "lblConfirmPassword";
            this.HelpProvider1.SetShowHelp(this.lblConfirmPassword, ((bool)(resources.GetObject("lblConfirmPassword.ShowHelp"))));
            // 
            // lblPassword
            // 
            resources.ApplyResources(this.lblPassword, "lblPassword");
            this.lblPassword.ForeColor = System.Drawing.Color.White;
            this.lblPassword.Name = "lblPassword";
            this.HelpProvider1.SetShowHelp(this.lblPassword, ((bool)(resources.GetObject("lblPassword.ShowHelp"))));
            // 
            // grpSelectDrive
            // 
            this.grpSelectDrive.Controls.Add(this.LstLockDrive);
            resources.ApplyResources(this.grpSelectDrive, "grpSelectDrive");
            this.grpSelectDrive.Name = "grpSelectDrive";
            this.HelpProvider1.SetShowHelp(this.grpSelectDrive, ((bool)(resources.GetObject("grpSelectDrive.ShowHelp"))));
            this.grpSelectDrive.TabStop = false;
            // 
            // LstLockDrive
            // 
            this.LstLockDrive.BackColor = System.Drawing.Color.White;
            this.LstLockDrive.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed;
            this.LstLockDrive.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
            this.LstLockDrive.FormattingEnabled = true;
            resources.ApplyResources(this.LstLockDrive, "LstLockDrive");
            this.LstLockDrive.Name = "LstLockDrive";
            this.HelpProvider1.SetShowHelp(this.LstLockDrive, ((bool)(resources.GetObject("LstLockDrive.ShowHelp"))));
            // 
            // panel1
            // 
            this.panel1.Controls.Add(this.OptUnlock);
            this.panel1.Controls.Add(this.OptLock);
            resources.ApplyResources(this.panel1, "panel1");
            this.panel1.Name = "panel1";
            this.HelpProvider1.SetShowHelp(this.panel1, ((bool)(resources.GetObject("panel1.ShowHelp"))));
            // 
            // OptUnlock
            // 
            resources.ApplyResources(this.OptUnlock, "OptUnlock");
            this.OptUnlock.ForeColor = System.Drawing.Color.White;
            this.OptUnlock.Name = "OptUnlock";
            this.HelpProvider1.SetShowHelp(this.OptUnlock, ((bool)(resources.GetObject("OptUnlock.ShowHelp"))));
            this.OptUnlock.UseVisualStyleBackColor = true;
            // 
            // OptLock
            // 
            resources.ApplyResources(this.OptLock, "OptLock");
            this.OptLock.Checked = true;
            this.OptLock.ForeColor = System.Drawing.Color.White;
            this.OptLock.Name = "OptLock";
            this.HelpProvider1.SetShowHelp(this.OptLock, ((bool)(resources.GetObject("OptLock.ShowHelp"))));
            this.OptLock.TabStop = true;
            this.OptLock.UseVisualStyleBackColor = true;
            // 
            // lblLockMsg1
            // 
            resources.ApplyResources(this.lblLockMsg1, "lblLockMsg1");
            this.lblLockMsg1.ForeColor = System.Drawing.Color.Red;
            this.lblLockMsg1.Name = "lblLockMsg1";
            this.HelpProvider1.SetShowHelp(this.lblLockMsg1, ((bool)(resources.GetObject("lblLockMsg1.ShowHelp"))));
            // 
            // lblLockMsg
            // 
            resources.ApplyResources(this.lblLockMsg, "lblLockMsg");
            this.lblLockMsg.ForeColor = System.Drawing.Color.Red;
            this.lblLockMsg.Name = "lblLockMsg";
            this.HelpProvider1.SetShowHelp(this.lblLockMsg, ((bool)(resources.GetObject("lblLockMsg.ShowHelp"))));
            // 
            // pnlSetting
            // 
            this.pnlSetting.Controls.Add(this.grpSetting2);
            this.pnlSetting.Controls.Add(this.grpSetting1);
            resources.ApplyResources(this.pnlSetting, "pnlSetting");
            this.pnlSetting.Name = "pnlSetting";
            this.HelpProvider1.SetShowHelp(this.pnlSetting, ((bool)(resources.GetObject("pnlSetting.ShowHelp"))));
            // 
            // grpSetting2
            // 
            this.grpSetting2.Controls.Add(this.cmblangg);
            this.grpSetting2.Controls.Add(this.btnLangConfirm);
            this.grpSetting2.Controls.Add(this.lblSelLang);
            resources.ApplyResources(this.grpSetting2, "grpSetting2");
            this.grpSetting2.Name = "grpSetting2";
            this.HelpProvider1.SetShowHelp(this.grpSetting2, ((bool)(resources.GetObject("grpSetting2.ShowHelp"))));
            this.grpSetting2.TabStop = false;
            // 
            // cmblangg
            // 
            this.cmblangg.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
            resources.ApplyResources(this.cmblangg, "cmblangg");
            this.cmblangg.ForeColor = System.Drawing.Color.Blue;
            this.cmblangg.FormattingEnabled = true;
            this.cmblangg.Items.AddRange(new object[] {
            resources.GetString("cmblangg.Items"),
            resources.GetString("cmblangg.Items1"),
            resources.GetString("cmblangg.Items2"),
            resources.GetString("cmblangg.Items3"),
            resources.GetString("cmblangg.Items4"),
            resources.GetString("cmblangg.Items5")});
            this.cmblangg.Name = "cmblangg";
            this.HelpProvider1.SetShowHelp(this.cmblangg, ((bool)(resources.GetObject("cmblangg.ShowHelp"))));
            // 
            // btnLangConfirm
            // 
            resources.ApplyResources(this.btnLangConfirm, "btnLangConfirm");
            this.btnLangConfirm.FlatAppearance.BorderSize = 0;
            this.btnLangConfirm.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Transparent;
            this.btnLangConfirm.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Transparent;
            this.btnLangConfirm.ForeColor = System.Drawing.Color.Transparent;
            this.btnLangConfirm.Name = "btnLangConfirm";
            this.HelpProvider1.SetShowHelp(this.btnLangConfirm, ((bool)(resources.GetObject("btnLangConfirm.ShowHelp"))));
            this.btnLangConfirm.UseVisualStyleBackColor = true;
            this.btnLangConfirm.MouseLeave += new System.EventHandler(this.btnLangConfirm_MouseLeave);
            this.btnLangConfirm.Click += new System.EventHandler(this.btnLangConfirm_Click);
            this.btnLangConfirm.MouseEnter += new System.EventHandler(this.btnLangConfirm_MouseEnter);
            // 
            // lblSelLang
            // 
            resources.ApplyResources(this.lblSelLang, "lblSelLang");
            this.lblSelLang.ForeColor = System.Drawing.Color.White;
            this.lblSelLang.Name = "lblSelLang";
            this.HelpProvider1.SetShowHelp(this.lblSelLang, ((bool)(resources.GetObject("lblSelLang.ShowHelp"))));
            // 
            // grpSetting1
            // 
            this.grpSetting1.Controls.Add(this.lblAutoMin);
            this.grpSetting1.Controls.Add(this.lblAutoHours);
            this.grpSetting1.Controls.Add(this.cmbAutoMin);
            this.grpSetting1.Controls.Add(this.lblAutoShut3);
            this.grpSetting1.Controls.Add(this.btnAutoShutConfirm);
            this.grpSetting1.Controls.Add(this.cmbAutoShutHour);
            this.grpSetting1.Controls.Add(this.radAutoShut3);
            this.grpSetting1.Controls.Add(this.radAutoShut2);
            this.grpSetting1.Controls.Add(this.lblAutoShut1);
            resources.ApplyResources(this.grpSetting1, "grpSetting1");
            this.grpSetting1.Name = "grpSetting1";
            this.HelpProvider1.SetShowHelp(this.grpSetting1, ((bool)(resources.GetObject("grpSetting1.ShowHelp"))));
            this.grpSetting1.TabStop = false;
            // 
            // lblAutoMin
            // 
            resources.ApplyResources(this.lblAutoMin, "lblAutoMin");
            this.lblAutoMin.ForeColor = System.Drawing.Color.White;
            this.lblAutoMin.Name = "lblAutoMin";
            this.HelpProvider1.SetShowHelp(this.lblAutoMin, ((bool)(resources.GetObject("lblAutoMin.ShowHelp"))));
            // 
            // lblAutoHours
            // 
            resources.ApplyResources(this.lblAutoHours, "lblAutoHours");
            this.lblAutoHours.ForeColor = System.Drawing.Color.White;
            this.lblAutoHours.Name = "lblAutoHours";
            this.HelpProvider1.SetShowHelp(this.lblAutoHours, ((bool)(resources.GetObject("lblAutoHours.ShowHelp"))));
            // 
            // cmbAutoMin
            // 
            this.cmbAutoMin.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
            this.cmbAutoMin.ForeColor = System.Drawing.Color.Blue;
            this.cmbAutoMin.FormattingEnabled = true;
            resources.ApplyResources(this.cmbAutoMin, "cmbAutoMin");
            this.cmbAutoMin.Name = "cmbAutoMin";
            this.HelpProvider1.SetShowHelp(this.cmbAutoMin, ((bool)(resources.GetObject("cmbAutoMin.ShowHelp"))));
            // 
            // lblAutoShut3
            // 
            resources.ApplyResources(this.lblAutoShut3, "lblAutoShut3");
            this.lblAutoShut3.ForeColor = System.Drawing.Color.Red;
            this.lblAutoShut3.Name = "lblAutoShut3";
            this.HelpProvider1.SetShowHelp(this.lblAutoShut3, ((bool)(resources.GetObject("lblAutoShut3.ShowHelp"))));
            // 
            // btnAutoShutConfirm
            // 
            resources.ApplyResources(this.btnAutoShutConfirm, "btnAutoShutConfirm");
            this.btnAutoShutConfirm.FlatAppearance.BorderSize = 0;
            this.btnAutoShutConfirm.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Transparent;
            this.btnAutoShutConfirm.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Transparent;
            this.btnAutoShutConfirm.ForeColor = System.Drawing.Color.Transparent;
            this.btnAutoShutConfirm.Name = "btnAutoShutConfirm";
            this.HelpProvider1.SetShowHelp(this.btnAutoShutConfirm, ((bool)(resources.GetObject("btnAutoShutConfirm.ShowHelp"))));
            this.btnAutoShutConfirm.UseVisualStyleBackColor = true;
            this.btnAutoShutConfirm.MouseLeave += new System.EventHandler(this.btnAutoShutConfirm_MouseLeave);
            this.btnAutoShutConfirm.Click += new System.EventHandler(this.btnAutoShutConfirm_Click);
            this.btnAutoShutConfirm.MouseEnter += new System.EventHandler(this.btnAutoShutConfirm_MouseEnter);
            // 
            // cmbAutoShutHour
            // 
            this.cmbAutoShutHour.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
            this.cmbAutoShutHour.ForeColor = System.Drawing.Color.Blue;
            this.cmbAutoShutHour.FormattingEnabled = true;
            resources.ApplyResources(this.cmbAutoShutHour, "cmbAutoShutHour");
            this.cmbAutoShutHour.Name = "cmbAutoShutHour";
            this.HelpProvider1.SetShowHelp(this.cmbAutoShutHour, ((bool)(resources.GetObject("cmbAutoShutHour.ShowHelp"))));
            // 
            // radAutoShut3
            // 
            resources.ApplyResources(this.radAutoShut3, "radAutoShut3");
            this.radAutoShut3.Checked = true;
            this.radAutoShut3.ForeColor = System.Drawing.Color.White;
            this.radAutoShut3.Name = "radAutoShut3";
            this.radAutoShut3.TabStop = true;
            this.HelpProvider1.SetShowHelp(this.radAutoShut3, ((bool)(resources.GetObject("radAutoShut3.ShowHelp"))));
            this.radAutoShut3.UseVisualStyleBackColor = true;
            this.radAutoShut3.CheckedChanged += new System.EventHandler(this.radAutoShut3_CheckedChanged);
            // 
            // radAutoShut2
            // 
            resources.ApplyResources(this.radAutoShut2, "radAutoShut2");
            this.radAutoShut2.ForeColor = System.Drawing.Color.White;
            this.radAutoShut2.Name = "radAutoShut2";
            this.HelpProvider1.SetShowHelp(this.radAutoShut2, ((bool)(resources.GetObject("radAutoShut2.ShowHelp"))));
            this.radAutoShut2.UseVisualStyleBackColor = true;
            this.radAutoShut2.CheckedChanged += new System.EventHandler(this.radAutoShut2_CheckedChanged);
            // 
            // lblAutoShut1
            // 
            resources.ApplyResources(this.lblAutoShut1, "lblAutoShut1");
            this.lblAutoShut1.ForeColor = System.Drawing.Color.White;
            this.lblAutoShut1.Name = "lblAutoShut1";
            this.HelpProvider1.SetShowHelp(this.lblAutoShut1, ((bool)(resources.GetObject("lblAutoShut1.ShowHelp"))));
            // 
            // tmrMaximizeWindow
            // 
            this.tmrMaximizeWindow.Enabled = true;
            this.tmrMaximizeWindow.Interval = 1000;
            this.tmrMaximizeWindow.Tick += new System.EventHandler(this.tmrMaximizeWindow_Tick);
            // 
            // Form1
            // 
            resources.ApplyResources(this, "$this");
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.BackColor = System.Drawing.Color.White;
            this.BackgroundImage = global::MeldaVex._0.Properties.Resources.middle;
            this.Controls.Add(this.SplitContainer1);
            this.DoubleBuffered = true;
            this.ForeColor = System.Drawing.Color.DarkBlue;
            this.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D;
            this.MaximizeBox = false;
            this.Name = "Form1";
            this.HelpProvider1.SetShowHelp(this, ((bool)(resources.GetObject("$this.ShowHelp"))));
            this.Load += new System.EventHandler(this.Form1_Load);
            this.SizeChanged += new System.EventHandler(this.Form1_SizeChanged);
            this.FormClosing += new System.Windows.Forms.FormClosingEventHandler(this.Form1_FormClosing);
            this.SplitContainer1.Panel1.ResumeLayout(false);
            this.SplitContainer1.Panel2.ResumeLayout(false);
            this.SplitContainer1.ResumeLayout(false);
            this.contextMenuStrip1.ResumeLayout(false);
            this.pnlBackup.ResumeLayout(false);
            this.grpbackup.ResumeLayout(false);
            this.grpbackp2.ResumeLayout(false);
            this.groupBox1.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)(this.dtgBackup)).EndInit();
            this.pnlbackup3.ResumeLayout(false);
            this.pnlbackup3.PerformLayout();
            this.grpBackup1.ResumeLayout(false);
            this.grpBackup1.PerformLayout();
            this.pnlbackup1.ResumeLayout(false);
            this.pnlbackup1.PerformLayout();
            this.pnlHotSync.ResumeLayout(false);
            this.grphotSync.ResumeLayout(false);
            this.grphotSync2.ResumeLayout(false);
            this.grphotSync3.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)(this.dtgHotSync)).EndInit();
            this.pnlHotSync3.ResumeLayout(false);
            this.pnlHotSync3.PerformLayout();
            this.grphotSync1.ResumeLayout(false);
            this.grphotSync1.PerformLayout();
            this.pnlHotSync1.ResumeLayout(false);
            this.pnlHotSync1.PerformLayout();
            this.PnlLock.ResumeLayout(false);
            this.grpLock.ResumeLayout(false);
            this.grpLock.PerformLayout();
            this.grpPasswordEntry.ResumeLayout(false);
            this.grpPasswordEntry.PerformLayout();
            this.grpSelectDrive.ResumeLayout(false);
            this.panel1.ResumeLayout(false);
            this.panel1.PerformLayout();
            this.pnlSetting.ResumeLayout(false);
            this.grpSetting2.ResumeLayout(false);
            this.grpSetting2.PerformLayout();
            this.grpSetting1.ResumeLayout(false);
            this.grpSetting1.PerformLayout();
            this.ResumeLayout(false);

        }

        #endregion
    }
}
