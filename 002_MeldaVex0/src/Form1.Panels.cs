/*
 * Runs the main window of the backup tool. It switches between the backup, hot-sync, private-disk
 * and settings panels, chooses a help file for the user's language, and restores the saved
 * auto-shutdown choice. At load it first rewrites job rows in the database: pending one-off jobs
 * that are past due become Failed, and recurring jobs get a new date and go back to Pending. Only
 * after that does it read both tables again to fill the two grids, coloring each row by status. In
 * the constructor the form registers its window with RegisterDeviceNotification, and WndProc sends
 * each WM_DEVICECHANGE message to OnDeviceChange, which starts timer1 and, on arrival, brings the
 * window back into view. Language state is shared with the rest of the program through globals.cul
 * and globals.lang, and all database access goes through globals.db.
 */
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Data;
using System.Drawing;
using System.Text;
using System.Windows.Forms;
using System.Threading;
using System.Globalization;
using System.Runtime.InteropServices;  
using System.Management;
using NLog;
using BackupDll;
namespace MeldaVex._0
{
    public partial class Form1 : Form
    {
        /// <summary>
        /// Resource manager over Form1's localized resources. GetString lookups such as S0051, used
        /// below as a message box caption, resolve against the thread's current UI culture, which
        /// the constructor sets.
        /// </summary>
        public ComponentResourceManager resources1 = new ComponentResourceManager(typeof(Form1));
        //Logger object
        NLog.Logger logger = NLog.LogManager.GetCurrentClassLogger();
        bool shut = false;
        #region Event Handling Stuff

        /// <summary>
        /// Order matters here. The UI culture is set before InitializeComponent so the designer
        /// code loads its localized text in that culture. RegisterHidNotification runs afterwards
        /// because it reads this.Handle, and reading the handle forces the window to be created
        /// once its controls exist.
        /// </summary>
        public Form1()
        {
            // Turns on user painting through an off-screen buffer. UpdateStyles then applies these
            // style bits to the form.
            SetStyle(ControlStyles.UserPaint | ControlStyles.AllPaintingInWmPaint
                    | ControlStyles.DoubleBuffer | ControlStyles.OptimizedDoubleBuffer, true);
            UpdateStyles();

            // globals.cul must hold a culture name that CultureInfo accepts. An unknown name
            // throws here, before any control exists.
            Thread.CurrentThread.CurrentUICulture = new CultureInfo(globals.cul);
            
            InitializeComponent();
            RegisterHidNotification();
        }

        /// <summary>
        /// Builds a DEV_BROADCAST_DEVICEINTERFACE filter for the interface class in
        /// Win32.GUID_IO_MEDIA_ARRIVAL and copies it into unmanaged memory. It then hands the
        /// filter and the form's handle to RegisterDeviceNotification, so that Windows posts
        /// WM_DEVICECHANGE messages for that class to this window. Exceptions are logged and shown
        /// in a message box, not thrown.
        /// </summary>
        public void RegisterHidNotification()
        {
            try
            {
                Win32.DEV_BROADCAST_DEVICEINTERFACE DevBdi = new Win32.DEV_BROADCAST_DEVICEINTERFACE();
                Int32 argint;
                // The marshaled size goes into dbcc_size, which Windows reads to know how many
                // bytes of the buffer belong to the filter.
                argint = System.Runtime.InteropServices.Marshal.SizeOf(DevBdi);

                DevBdi.dbcc_size = argint;
                DevBdi.dbcc_devicetype = Win32.DBT_DEVTYP_DEVICEINTERFACE;
                DevBdi.dbcc_reserved = 0;
                DevBdi.dbcc_classguid = Win32.GUID_IO_MEDIA_ARRIVAL;

                IntPtr retHandle;
                retHandle = new IntPtr();
                // RegisterDeviceNotification takes a pointer, so the managed struct is copied into
                // this unmanaged block first.
                IntPtr devBroadcastDeviceInterfaceBuffer = Marshal.AllocHGlobal(argint);

                Marshal.StructureToPtr(DevBdi, devBroadcastDeviceInterfaceBuffer, true);

                // A flag of 0 marks the first argument as a window handle, so notices arrive as
                // window messages that pass through WndProc.
                retHandle = Win32.RegisterDeviceNotification(this.Handle, devBroadcastDeviceInterfaceBuffer, 0);
                Marshal.PtrToStructure(devBroadcastDeviceInterfaceBuffer, DevBdi);
                // Windows keeps its own copy of the filter, so the block is freed here.
                Marshal.FreeHGlobal(devBroadcastDeviceInterfaceBuffer);
                
                int result = retHandle.ToInt32();
                // A zero handle means registration failed. The error number is shown, but the form
                // still opens, and no device messages will then reach OnDeviceChange.
                if (result == IntPtr.Zero.ToInt32())
                {
                    MessageBox.Show(Win32.GetLastError().ToString(), resources1.GetString("S0051"));
                }
            }
            catch(Exception ex)
            {
                //Logging
                logger.ErrorException("RegisterHidNotification", ex);

                MessageBox.Show(ex.Message);
            }
        }

        /// <summary>
        /// Device changes are handled first, and then base.WndProc runs for every message, so the
        /// default handling is never skipped.
        /// </summary>
        protected override void WndProc(ref Message m)
        {
            if (m.Msg == Win32.WM_DEVICECHANGE)
            {
                OnDeviceChange(m);
            }
            base.WndProc(ref m);
        }

        /// <summary>
        /// WParam carries the event code. On arrival the method starts timer1 and restores the
        /// window; on completed removal it only starts timer1. Every other device event is ignored.
        /// Errors are logged and shown with the S0051 caption rather than thrown back into the
        /// message loop.
        /// </summary>
        private void OnDeviceChange(Message msg)
        {
            try
            {
                Int32 a_intEvent = 0;
                a_intEvent = msg.WParam.ToInt32();
                if (a_intEvent == Win32.DBT_DEVICEARRIVAL)
                {
                    Win32.DEV_BROADCAST_HDR devBroadcastHeader = new Win32.DEV_BROADCAST_HDR();
                    Win32.DEV_BROADCAST_DEVICEINTERFACE1 DevBdi = new Win32.DEV_BROADCAST_DEVICEINTERFACE1();

                    // The short header is read first because LParam can point at several broadcast
                    // layouts. Only a device-interface header is then read as the longer
                    // DEV_BROADCAST_DEVICEINTERFACE1.
                    Marshal.PtrToStructure(msg.LParam, devBroadcastHeader);
                    if (devBroadcastHeader.dbcc_devicetype == Win32.DBT_DEVTYP_DEVICEINTERFACE)
                    {
                        // Name length in characters: the 28 bytes before the name are taken off
                        // dbcc_size, and the rest is halved because the name uses two-byte
                        // characters. For example, a size of 60 gives (60 - 28) / 2 = 16
                        // characters.
                        int stringLength = (devBroadcastHeader.dbcc_size - 28) / 2;
                        Marshal.PtrToStructure(msg.LParam, DevBdi);
                        string deviceName = new string(DevBdi.dbcc_name, 0, stringLength);

                    }
                   
                    // This sits outside the type check, so timer1 starts for arrivals of any
                    // device type, not only device interfaces.
                    timer1.Start();

                    // Restores the window through the drfill delegate. WndProc already runs on the
                    // form's own thread, so Invoke here calls showform1 at once.
                    this.Invoke(new drfill(showform1));
                }
                else if (a_intEvent == Win32.DBT_DEVICEREMOVECOMPLETE)
                {
                    timer1.Start();
                  
                }
            }
            catch(Exception ex)
            {
                //Logging
                logger.ErrorException("OnDeviceChange", ex);

                MessageBox.Show(ex.Message, resources1.GetString("S0051"));
            }
        }
        /// <summary>
        /// Makes the form visible and resets a minimized window to Normal, so an arriving device
        /// puts it back on screen.
        /// </summary>
        private void showform1()
        {
            this.Visible = true;
            this.WindowState = FormWindowState.Normal;
            this.Visible = true;
        }
        /// <summary>
        /// Can be called from a worker thread. Off the UI thread it re-enters itself through
        /// Invoke, and that second call takes the else branch, so BuildDriveList always runs on the
        /// thread that owns LstLockDrive.
        /// </summary>
        private void LStLock_refresh()
        {
            if (this.InvokeRequired)
            {
                this.Invoke(new drfill(LStLock_refresh));
            }
            else
            {
                this.LstLockDrive.BuildDriveList();
            }
        }
        #endregion

        #region Panels
        /// <summary>
        /// Every panel button follows the same pattern. It shows and raises its own panel, disables
        /// itself while its panel is active, enables the other buttons, and swaps its own image to
        /// the highlighted variant while resetting the others. Nothing here hides the other panels;
        /// BringToFront alone decides which panel is on top.
        /// </summary>
        private void btnBackup_Click(object sender, EventArgs e)
        {
            pnlBackup.Visible = true;
            pnlBackup.BringToFront();
            btnBackup.Enabled = false;
            btnHotSync.Enabled = true;
            btnPrivateDisk.Enabled = true;
            btnSettings.Enabled = true;
            btnHelp.Enabled = true;

            btnBackup.BackgroundImage = MeldaVex._0.Properties.Resources.backup_button_mouse;
            btnHotSync.BackgroundImage = MeldaVex._0.Properties.Resources.hotsync_button;
            btnPrivateDisk.BackgroundImage = MeldaVex._0.Properties.Resources.privatefolder_button;
            btnSettings.BackgroundImage = MeldaVex._0.Properties.Resources.setting_button;

            // Clears the grids' default first-row highlight so that no job looks selected when the
            // panel opens.
            dtgHotSync.ClearSelection();
            dtgBackup.ClearSelection();
        }

        //Bug #92 project 5 sql helpdoc not OK in Japanese, French, Deutsch, Spanish, Russian,
        public void LoadhelpFile()
        {
            //project 5 load help file location depending upon the language

            //en
            string h5_File_path = Application.StartupPath + "\\App_Help\\MeldaVex_Eng.chm";

            // Maps the two-letter code in globals.lang to a compiled help file in App_Help beside
            // the executable. Any other code, including an empty one, falls back to the English
            // file. It reads globals.lang, not the globals.cul value that getandsetlang sets.
            if (globals.lang == "en")
            {
                h5_File_path = Application.StartupPath + "\\App_Help\\MeldaVex_Eng.chm";
            }
            else if (globals.lang == "zh")//ch
            {
                h5_File_path = Application.StartupPath + "\\App_Help\\Meldavex_Chinese.chm";
            }
            else if (globals.lang == "fr") //fr
            {
                h5_File_path = Application.StartupPath + "\\App_Help\\MeldaVex_French.chm";
            }
            else if (globals.lang == "de")//de
            {
                h5_File_path = Application.StartupPath + "\\App_Help\\MeldaVex_German.chm";
            }
            else if (globals.lang == "es")//sp
            {
                h5_File_path = Application.StartupPath + "\\App_Help\\MeldaVex_spanish.chm";
            }
            else if (globals.lang == "ja")//ja
            {
                h5_File_path = Application.StartupPath + "\\App_Help\\MeldaVex_Japanese.chm";
            }
            else
            {
                h5_File_path = Application.StartupPath + "\\App_Help\\MeldaVex_Eng.chm";
            }
            // btnHelp_Click opens whatever path ends up here. The file's existence is not checked.
            HelpProvider1.HelpNamespace = h5_File_path;
        }

        /// <summary>
        /// Order matters. Both DataSets must exist before the status updates, because those clear
        /// dsTask first. Statuses are rewritten in the database before the binds, so the grids show
        /// the updated values. The combo boxes are filled and set to 0 before GetAutoShutSetting
        /// may replace their Text with saved values.
        /// </summary>
        private void Form1_Load(object sender, EventArgs e)
        {
            // This runs before getandsetlang, so the help file follows globals.lang as it stands
            // at startup, not the language read from the database.
            LoadhelpFile();
            
            pnlMain.Visible = true;
            pnlBackup.Visible = false;
            pnlHotSync.Visible = false;
            pnlSetting.Visible = false;
            PnlLock.Visible = false;
            dsTask = new DataSet();
            dshotsync = new DataSet();
            // These two calls only write to the database. The bind calls that follow read the
            // tables again to pick up the changes.
            UpdateBackuptableStatus();
            UpdatehotSynctableStatus();
            bindBackupList();
            bindhotsyncList();
            cmbday.SelectedIndex = 0;
            cmbHotSync.SelectedIndex = 0;

            //project 5 - The language should match with app.config after restart
            globals.cul = Thread.CurrentThread.CurrentUICulture.ToString();
            // Always overwrites the value just taken from the thread culture: a known stored
            // language maps to its culture name, and anything else becomes "en". The thread's UI
            // culture stays as the constructor set it.
            getandsetlang();

            int i = 0;
            // Minute choices run from 0 to 59 and hour choices from 0 to 100. The saved values
            // that GetAutoShutSetting puts back are placed against these lists.
            for (i = 0; i <= 59; i++)
            {
                cmbAutoMin.Items.Add(i);
            }
            for (i = 0; i <= 100; i++)
            {
                cmbAutoShutHour.Items.Add(i);
            }
            cmbAutoMin.SelectedIndex = 0;
            cmbAutoShutHour.SelectedIndex = 0;

            //Update language combobox as per user selection
            SetlangCombobox(globals.cul);

            GetAutoShutSetting();//set auto shut details
            // Aligns both timers with the next whole minute. At second 42 the interval is (60 -
            // 42) * 1000 = 18000 ms; at second 0 it is a full 60000 ms.
            int second = 60 - DateTime.Now.Second;
            tmrAdvancebackup.Interval = second * 1000;
            tmrAdvancebackup.Enabled = true;
            tnrHotSync.Interval = second * 1000;
            tnrHotSync.Enabled = true;
            // The first ticks still start the rows due in the minute the program starts in.
            backupTickedTo = DateTime.Now.AddMinutes(-1);
            hotSyncTickedTo = backupTickedTo;
            // Calls both radio handlers once with null sender and arguments, so their logic
            // applies to the radio states as loaded.
            radAssignBackupDate_CheckedChanged(null, null);
            radHostSyncbackupDate_CheckedChanged(null, null);

        }
        /// <summary>
        /// Turns the upper-case language name stored in the database into the culture string kept
        /// in globals.cul. Matching is exact and case-sensitive, so "German" or an empty value
        /// gives "en". SetlangCombobox expects exactly these culture strings.
        /// </summary>
        internal static void getandsetlang()
        {
            string lang = "";
            lang = globals.db.Getlanguage();
            if (lang == "GERMAN")
            {
                globals.cul = "de-DE";
            }
            else if (lang == "ENGLISH")
            {
                globals.cul = "en";
            }
            else if (lang == "CHINESE")
            {
                globals.cul = "zh-CHS";
            }
            else if (lang == "JAPANESE")
            {
                globals.cul = "ja-JP";
            }
            else if (lang == "SPANISH")
            {
                globals.cul = "es";
            }
            else if (lang == "FRENCH")
            {
                globals.cul = "fr-FR";
            }
            else
            {
                globals.cul = "en";
            }


        }
        /// <summary>
        /// Selects a language item by position, so these indexes must follow the combo's item
        /// order: en 0, zh-CHS 1, de-DE 2, ja-JP 3, es 4, fr-FR 5. Any other culture string selects
        /// index 0.
        /// </summary>
        private void SetlangCombobox(string cul)
        {
            if (cul == "en")
            {
                cmblangg.SelectedIndex = 0;
            }
            else if (cul == "zh-CHS")
            {
                cmblangg.SelectedIndex = 1;
            }
            else if (cul == "fr-FR")
            {
                cmblangg.SelectedIndex = 5;
            }
            else if (cul == "de-DE")
            {
                cmblangg.SelectedIndex = 2;
            }
            else if (cul == "es")
            {
                cmblangg.SelectedIndex = 4;
            }
            else if (cul == "ja-JP")
            {
                cmblangg.SelectedIndex = 3;
            }
            else
            {
                cmblangg.SelectedIndex = 0;
            }

        }

        /// <summary>
        /// Restores the saved auto-shutdown choice from the first row of the auto-shut table, where
        /// column 0 is the mode, column 1 the hour and column 2 the minute. "DISABLE" selects
        /// radAutoShut3 and locks both combos at 0. "HOURS" selects radAutoShut2 and puts the saved
        /// numbers back. Any other mode, or no row at all, leaves the controls as Form1_Load set
        /// them, and errors are only logged.
        /// </summary>
        private void GetAutoShutSetting()
        {
            try
            {
                DataSet ds = globals.db.SelectfromAutoShuttable();
                if ((ds != null) && (ds.Tables.Count > 0) && (ds.Tables[0].Rows.Count > 0))
                {
                    DataTable dt = ds.Tables[0];
                    autoshut_type = dt.Rows[0].ItemArray[0].ToString();
                    autoshut_hour = dt.Rows[0].ItemArray[1].ToString();
                    autoshut_min = dt.Rows[0].ItemArray[2].ToString();
                    if (autoshut_type == "DISABLE")
                    {
                        radAutoShut3.Checked = true;
                        cmbAutoMin.SelectedIndex = 0;
                        cmbAutoShutHour.SelectedIndex = 0;
                        cmbAutoShutHour.Enabled = false;
                        cmbAutoMin.Enabled = false;
                    }
                    else if (autoshut_type == "HOURS")
                    {
                        radAutoShut2.Checked = true;
                        cmbAutoShutHour.Text = autoshut_hour;
                        cmbAutoMin.Text = autoshut_min;
                        cmbAutoShutHour.Enabled = true;
                        cmbAutoMin.Enabled = true;

                    }
                }

            }

            catch (Exception m)
            {
                //Logging
                logger.ErrorException("GetAutoShutSetting", m);
            }
        }
        //End auto shut methods



        //Updating backup status
        private void UpdateBackuptableStatus()
        {
            // Walks every backup row and corrects its schedule in the database before it is shown.
            // Columns used are 0 id, 3 interval in days, 4 date, 5 time, 6 status and 7 schedule
            // type. A pending one-off ("Date") job is marked Failed once its date or time has
            // passed. A recurring ("Day") job whose slot has passed gets a new date and goes back
            // to Pending, whatever its status was. Jobs still in the future are not touched.
            try
            {
                DataSet ds = globals.db.SelectfromBackuptable();
                dsTask.Tables.Clear();
                // dsTask takes the rows as read, before the updates below. Those updates go only
                // to the database, so dsTask keeps the old statuses until bindBackupList reads the
                // table again.
                dsTask = ds;
                if ((ds != null) && (ds.Tables.Count > 0) && (ds.Tables[0].Rows.Count > 0))
                {
                    DataTable dt = ds.Tables[0];
                    for (int i = 0; i < dt.Rows.Count; i++)
                    {
                        //Status=Date
                        if ((dt.Rows[i].ItemArray[7].ToString() == "Date") & (dt.Rows[i].ItemArray[6].ToString() == "Pending"))
                        {
                            //Date da yesterday hoy tar chye check kora lagbe jodi hoy tahole Failed korte hobe
                            // Just a day check

                            if ((Convert.ToDateTime(dt.Rows[i].ItemArray[4].ToString()).Date) < (DateTime.Now.Date))
                            {
                                // A date before today counts as missed whatever time is stored.
                                // Only the status changes; the date is left as it was.
                                globals.db.UpdateStatusFrombackuptable(Convert.ToInt32(dt.Rows[i].ItemArray[0].ToString()), "Failed");
                            }
                            else //Change backup schedule date/time for all -- Bug#513
                            {
                                // A new DateTimePicker's Value is the current date and time, so
                                // this only captures the present hour and minute as H:mm. For
                                // example, 9:05 gives "9:05" and 14:30 gives "14:30".
                                DateTimePicker dtp = new DateTimePicker();
                                String sctime;
                                if (dtp.Value.TimeOfDay.Minutes < 10)
                                {
                                    sctime = dtp.Value.TimeOfDay.Hours.ToString() + ":0" + dtp.Value.TimeOfDay.Minutes.ToString();


                                }
                                else
                                {
                                    sctime = dtp.Value.TimeOfDay.Hours.ToString() + ":" + dtp.Value.TimeOfDay.Minutes.ToString();
                                }

                                //Date na delete ba edit ar por se jodi khub kache time asa r por hoy tahole lagatar taskbar a msg asbe tai second er calc awsa time er erkom a check dise
                                //Second er calc time check dise
                                if (((Convert.ToDateTime(dt.Rows[i].ItemArray[4].ToString()).Date) == (DateTime.Now.Date)
                                   & Convert.ToDateTime((dt.Rows[i].ItemArray[5].ToString())) < Convert.ToDateTime(sctime)
                                   ))
                                {
                                    // Reached only when the date is today and the stored time is
                                    // earlier than the current minute. Both strings go through
                                    // Convert.ToDateTime, which gives them today's date, so only
                                    // the time of day is compared. A stored 09:04 checked at 9:05
                                    // fails; 09:05 at 9:05 is not earlier, so it stays Pending
                                    // until the next minute.
                                    globals.db.UpdateStatusFrombackuptable(Convert.ToInt32(dt.Rows[i].ItemArray[0].ToString()), "Failed");
                                }
                            }
                        }
                        //Status=Day
                        else if (dt.Rows[i].ItemArray[7].ToString() == "Day")
                        {
                            // A recurring job is rescheduled whatever its status, including
                            // Successful or Failed. The next date counts from today, not from the
                            // missed date.
                            if ((Convert.ToDateTime(dt.Rows[i].ItemArray[4].ToString()).Date) < (DateTime.Now.Date))
                            {
                                // Example: an interval of 7 read on day 10 gives day 17. Runs
                                // missed in between are not caught up.
                                int day = Convert.ToInt32(dt.Rows[i].ItemArray[3].ToString());
                                DateTime dateTime = (DateTime.Now).Date;
                                DateTime addedDay = dateTime.AddDays(day);
                                // Written as a short date in the current culture's format, which
                                // is the same culture Convert.ToDateTime uses to read column 4
                                // back on the next pass.
                                String addday = addedDay.Date.ToShortDateString();

                                // Date and status are written by two separate calls, both keyed on
                                // the id in column 0.
                                globals.db.UpdateFrombackuptable(Convert.ToInt32(dt.Rows[i].ItemArray[0].ToString()), addday);
                                globals.db.UpdateStatusFrombackuptable(Convert.ToInt32(dt.Rows[i].ItemArray[0].ToString()), "Pending");

                            }
                            else //Change backup schedule date/time for all -- Bug#513
                            {
                                DateTimePicker dtp = new DateTimePicker();
                                String sctime;
                                if (dtp.Value.TimeOfDay.Minutes < 10)
                                {
                                    sctime = dtp.Value.TimeOfDay.Hours.ToString() + ":0" + dtp.Value.TimeOfDay.Minutes.ToString();


                                }
                                else
                                {
                                    sctime = dtp.Value.TimeOfDay.Hours.ToString() + ":" + dtp.Value.TimeOfDay.Minutes.ToString();
                                }

                                //Date na delete ba edit ar por se jodi khub kache time asa r por hoy tahole lagatar taskbar a msg asbe tai second er calc awsa time er erkom a check dise
                                //Second er calc time check dise
                                if (((Convert.ToDateTime(dt.Rows[i].ItemArray[4].ToString()).Date) == (DateTime.Now.Date)
                                   & Convert.ToDateTime((dt.Rows[i].ItemArray[5].ToString())) < Convert.ToDateTime(sctime)
                                   ))
                                {

                                    // Same reschedule as above, for a recurring job due today
                                    // whose time has already passed. Both sides of the & are
                                    // evaluated, so column 5 is parsed even when the date is not
                                    // today. A value that fails to parse throws, and because one
                                    // catch wraps the whole loop, every later row is then left
                                    // unprocessed.
                                    int day = Convert.ToInt32(dt.Rows[i].ItemArray[3].ToString());
                                    DateTime dateTime = (DateTime.Now).Date;
                                    DateTime addedDay = dateTime.AddDays(day);
                                    String addday = addedDay.Date.ToShortDateString();

                                    globals.db.UpdateFrombackuptable(Convert.ToInt32(dt.Rows[i].ItemArray[0].ToString()), addday);
                                    globals.db.UpdateStatusFrombackuptable(Convert.ToInt32(dt.Rows[i].ItemArray[0].ToString()), "Pending");

                                }
                            }
                        }

                    }
                }
            }
            catch (Exception e)
            {
                //Logging
                logger.ErrorException("bindBackupList", e);
            }
            // Sits outside the try, so the selection is cleared even after an error.
            dtgBackup.ClearSelection();
        }


        /// <summary>
        /// Rebuilds dtgBackup from a fresh read of the backup table. Cells are added in grid order,
        /// not table order: columns 1 and 2, status 6, date 4, time 5, interval 3, type 7, and id 0
        /// last. This order must line up with the grid's columns.
        /// </summary>
        private void bindBackupList()
        {

            try
            {
                DataSet ds = globals.db.SelectfromBackuptable();
                dsTask.Tables.Clear();
                dsTask = ds;
                // Cleared after the read but before the fill. A failed read keeps the old rows,
                // while a failure inside the loop leaves the grid partly filled.
                dtgBackup.Rows.Clear();

                if ((ds != null) && (ds.Tables.Count > 0) && (ds.Tables[0].Rows.Count > 0))
                {
                    DataTable dt = ds.Tables[0];
                    for (int i = 0; i < dt.Rows.Count; i++)
                    {
                        DataGridViewRow dr = new DataGridViewRow();
                        DataGridViewCell dc = new DataGridViewTextBoxCell();
                        dc.Value = dt.Rows[i].ItemArray[1].ToString();
                        dr.Cells.Add(dc);
                        dc = new DataGridViewTextBoxCell();
                        dc.Value = dt.Rows[i].ItemArray[2].ToString();
                        dr.Cells.Add(dc);
                        dc = new DataGridViewTextBoxCell();
                        dc.Value = dt.Rows[i].ItemArray[6].ToString();
                        dr.Cells.Add(dc);
                        dc = new DataGridViewTextBoxCell();
                        dc.Value = dt.Rows[i].ItemArray[4].ToString();
                        dr.Cells.Add(dc);
                        dc = new DataGridViewTextBoxCell();
                        dc.Value = dt.Rows[i].ItemArray[5].ToString();
                        dr.Cells.Add(dc);
                        dc = new DataGridViewTextBoxCell();
                        dc.Value = dt.Rows[i].ItemArray[3].ToString();
                        dr.Cells.Add(dc);
                        dc = new DataGridViewTextBoxCell();
                        dc.Value = dt.Rows[i].ItemArray[7].ToString();
                        dr.Cells.Add(dc);
                        dc = new DataGridViewTextBoxCell();
                        dc.Value = dt.Rows[i].ItemArray[0].ToString();
                        dr.Cells.Add(dc);
                        // Status sits at grid position 2. Successful rows are green, Failed red
                        // and Pending black; any other text keeps the grid's default color.
                        if (dr.Cells[2].Value.ToString() == "Successful")
                        {
                            dr.DefaultCellStyle.ForeColor = Color.Green;
                        }
                        else if (dr.Cells[2].Value.ToString() == "Failed")
                        {
                            dr.DefaultCellStyle.ForeColor = Color.Red;
                        }
                        else if (dr.Cells[2].Value.ToString() == "Pending")
                        {
                            dr.DefaultCellStyle.ForeColor = Color.Black;
                        }
                        dtgBackup.Rows.Add(dr);
                    }
                }
            }
            catch (Exception e)
            {
                //Logging
                logger.ErrorException("bindBackupList", e);
            }

            dtgBackup.ClearSelection();
        }

        //Updating Hot sync List

        private void UpdatehotSynctableStatus()
        {
            // The same correction pass as UpdateBackuptableStatus, applied to the hot-sync table.
            // It uses the same column positions and the same Failed and reschedule rules, and
            // writes through the hot-sync update calls.
            try
            {
                DataSet ds = globals.db.SelectfromHotSynctable();
                dsTask.Tables.Clear();
                // dsTask is reused here for the hot-sync rows. The later bindBackupList call in
                // Form1_Load sets it back to the backup rows.
                dsTask = ds;
                if ((ds != null) && (ds.Tables.Count > 0) && (ds.Tables[0].Rows.Count > 0))
                {
                    DataTable dt = ds.Tables[0];
                    for (int i = 0; i < dt.Rows.Count; i++)
                    {
                        //Status=Date
                        if ((dt.Rows[i].ItemArray[7].ToString() == "Date") & (dt.Rows[i].ItemArray[6].ToString() == "Pending"))
                        {
                            //Date da yesterday hoy tar chye check kora lagbe jodi hoy tahole Failed korte hobe
                            // Just a day check

                            if ((Convert.ToDateTime(dt.Rows[i].ItemArray[4].ToString()).Date) < (DateTime.Now.Date))
                            {
                                globals.db.UpdateStatusFromHotSynctable(Convert.ToInt32(dt.Rows[i].ItemArray[0].ToString()), "Failed");
                            }
                            else //Change backup schedule date/time for all -- Bug#513
                            {
                                DateTimePicker dtp = new DateTimePicker();
                                String sctime;
                                if (dtp.Value.TimeOfDay.Minutes < 10)
                                {
                                    sctime = dtp.Value.TimeOfDay.Hours.ToString() + ":0" + dtp.Value.TimeOfDay.Minutes.ToString();


                                }
                                else
                                {
                                    sctime = dtp.Value.TimeOfDay.Hours.ToString() + ":" + dtp.Value.TimeOfDay.Minutes.ToString();
                                }

                                //Date na delete ba edit ar por se jodi khub kache time asa r por hoy tahole lagatar taskbar a msg asbe tai second er calc awsa time er erkom a check dise
                                //Second er calc time check dise
                                if (((Convert.ToDateTime(dt.Rows[i].ItemArray[4].ToString()).Date) == (DateTime.Now.Date)
                                   & Convert.ToDateTime((dt.Rows[i].ItemArray[5].ToString())) < Convert.ToDateTime(sctime)
                                   ))
                                {
                                    // Same minute-level check as the backup pass: a stored time
                                    // earlier than the current H:mm on today's date marks the job
                                    // Failed.
                                    globals.db.UpdateStatusFromHotSynctable(Convert.ToInt32(dt.Rows[i].ItemArray[0].ToString()), "Failed");
                                }
                            }
                        }
                        //Status=Day
                        else if (dt.Rows[i].ItemArray[7].ToString() == "Day")
                        {
                            if ((Convert.ToDateTime(dt.Rows[i].ItemArray[4].ToString()).Date) < (DateTime.Now.Date))
                            {
                                int day = Convert.ToInt32(dt.Rows[i].ItemArray[3].ToString());
                                DateTime dateTime = (DateTime.Now).Date;
                                DateTime addedDay = dateTime.AddDays(day);
                                String addday = addedDay.Date.ToShortDateString();

                                // Next date counts from today: an interval of 3 read on day 10
                                // gives day 13, and the status returns to Pending.
                                globals.db.UpdateFromHotSynctable(Convert.ToInt32(dt.Rows[i].ItemArray[0].ToString()), addday);
                                globals.db.UpdateStatusFromHotSynctable(Convert.ToInt32(dt.Rows[i].ItemArray[0].ToString()), "Pending");

                            }
                            else //Change backup schedule date/time for all -- Bug#513
                            {
                                DateTimePicker dtp = new DateTimePicker();
                                String sctime;
                                if (dtp.Value.TimeOfDay.Minutes < 10)
                                {
                                    sctime = dtp.Value.TimeOfDay.Hours.ToString() + ":0" + dtp.Value.TimeOfDay.Minutes.ToString();


                                }
                                else
                                {
                                    sctime = dtp.Value.TimeOfDay.Hours.ToString() + ":" + dtp.Value.TimeOfDay.Minutes.ToString();
                                }

                                //Date na delete ba edit ar por se jodi khub kache time asa r por hoy tahole lagatar taskbar a msg asbe tai second er calc awsa time er erkom a check dise
                                //Second er calc time check dise
                                if (((Convert.ToDateTime(dt.Rows[i].ItemArray[4].ToString()).Date) == (DateTime.Now.Date)
                                   & Convert.ToDateTime((dt.Rows[i].ItemArray[5].ToString())) < Convert.ToDateTime(sctime)
                                   ))
                                {

                                    int day = Convert.ToInt32(dt.Rows[i].ItemArray[3].ToString());
                                    DateTime dateTime = (DateTime.Now).Date;
                                    DateTime addedDay = dateTime.AddDays(day);
                                    String addday = addedDay.Date.ToShortDateString();

                                    globals.db.UpdateFromHotSynctable(Convert.ToInt32(dt.Rows[i].ItemArray[0].ToString()), addday);
                                    globals.db.UpdateStatusFromHotSynctable(Convert.ToInt32(dt.Rows[i].ItemArray[0].ToString()), "Pending");

                                }
                            }
                        }

                    }
                }
            }
            catch (Exception e)
            {
                //Logging
                logger.ErrorException("bindBackupList", e);
            }
            dtgBackup.ClearSelection();
        }

        /// <summary>
        /// Rebuilds dtgHotSync from a fresh read of the hot-sync table and keeps the set in
        /// dshotsync. Column 8 goes in as the third grid cell, so every later field sits one place
        /// to the right of where it sits in dtgBackup. Status lands at grid position 3, and the id
        /// from column 0 is the ninth and last cell.
        /// </summary>
        private void bindhotsyncList()
        {
            try
            {
                DataSet ds = globals.db.SelectfromHotSynctable();
                dshotsync.Tables.Clear();
                dshotsync = ds;
                dtgHotSync.Rows.Clear();
                if ((ds != null) && (ds.Tables.Count > 0) && (ds.Tables[0].Rows.Count > 0))
                {
                    DataTable dt = ds.Tables[0];
                    for (int i = 0; i < dt.Rows.Count; i++)
                    {
                        DataGridViewRow dr = new DataGridViewRow();
                        DataGridViewCell dc = new DataGridViewTextBoxCell();
                        dc.Value = dt.Rows[i].ItemArray[1].ToString();
                        dr.Cells.Add(dc);
                        dc = new DataGridViewTextBoxCell();
                        dc.Value = dt.Rows[i].ItemArray[2].ToString();
                        dr.Cells.Add(dc);
                        dc = new DataGridViewTextBoxCell();
                        dc.Value = dt.Rows[i].ItemArray[8].ToString();  // the name of the synchro folder
                        dr.Cells.Add(dc);
                        dc = new DataGridViewTextBoxCell();
                        dc.Value = dt.Rows[i].ItemArray[6].ToString();
                        dr.Cells.Add(dc);
                        dc = new DataGridViewTextBoxCell();
                        dc.Value = dt.Rows[i].ItemArray[4].ToString();
                        dr.Cells.Add(dc);
                        dc = new DataGridViewTextBoxCell();
                        dc.Value = dt.Rows[i].ItemArray[5].ToString();
                        dr.Cells.Add(dc);
                        dc = new DataGridViewTextBoxCell();
                        dc.Value = dt.Rows[i].ItemArray[3].ToString();
                        dr.Cells.Add(dc);
                        dc = new DataGridViewTextBoxCell();
                        dc.Value = dt.Rows[i].ItemArray[7].ToString();
                        dr.Cells.Add(dc);
                        dc = new DataGridViewTextBoxCell();
                        dc.Value = dt.Rows[i].ItemArray[0].ToString();
                        dr.Cells.Add(dc);
                        // Index 3 here, not 2 as in the backup grid, because of the extra folder
                        // cell. The colors are the same.
                        if (dr.Cells[3].Value.ToString() == "Successful")
                        {
                            dr.DefaultCellStyle.ForeColor = Color.Green;
                        }
                        else if (dr.Cells[3].Value.ToString() == "Failed")
                        {
                            dr.DefaultCellStyle.ForeColor = Color.Red;
                        }
                        else if (dr.Cells[3].Value.ToString() == "Pending")
                        {
                            dr.DefaultCellStyle.ForeColor = Color.Black;
                        }
                        dtgHotSync.Rows.Add(dr);
                    }
                }

                // This is inside the try, so after an error the grid keeps whatever selection it
                // had.
                dtgHotSync.ClearSelection();
            }
            catch (Exception e)
            {
                //Logging
                logger.ErrorException("bindhotsyncList", e);
            }
        }


        /// <summary>
        /// Same panel switch as btnBackup_Click, with hot-sync as the active panel.
        /// </summary>
        private void btnHotSync_Click(object sender, EventArgs e)
        {
            pnlHotSync.Visible = true;
            pnlHotSync.BringToFront();

            btnBackup.Enabled = true;
            btnHotSync.Enabled = false;
            btnPrivateDisk.Enabled = true;
            btnSettings.Enabled = true;
            btnHelp.Enabled = true;

            btnBackup.BackgroundImage = MeldaVex._0.Properties.Resources.backup_button;
            btnHotSync.BackgroundImage = MeldaVex._0.Properties.Resources.hotsync_button_mouse;
            btnPrivateDisk.BackgroundImage = MeldaVex._0.Properties.Resources.privatefolder_button;
            btnSettings.BackgroundImage = MeldaVex._0.Properties.Resources.setting_button;

            dtgHotSync.ClearSelection();
            dtgBackup.ClearSelection();
        }

        /// <summary>
        /// BuildDriveList runs on every opening, before the panel is raised. LStLock_refresh makes
        /// the same call when it comes from another thread.
        /// </summary>
        private void btnPrivateDisk_Click(object sender, EventArgs e)
        {
            //Bug 135
            this.LstLockDrive.BuildDriveList();
            PnlLock.Visible = true;
            PnlLock.BringToFront();
            btnBackup.Enabled = true;
            btnHotSync.Enabled = true;
            btnPrivateDisk.Enabled = false;
            btnSettings.Enabled = true;
            btnHelp.Enabled = true;

            btnBackup.BackgroundImage = MeldaVex._0.Properties.Resources.backup_button;
            btnHotSync.BackgroundImage = MeldaVex._0.Properties.Resources.hotsync_button;
            btnPrivateDisk.BackgroundImage = MeldaVex._0.Properties.Resources.privatefolder_button_g;
            btnSettings.BackgroundImage = MeldaVex._0.Properties.Resources.setting_button;
        }

        /// <summary>
        /// Same switch for the settings panel. The Help button stays enabled on every panel because
        /// it opens the help viewer rather than a panel.
        /// </summary>
        private void btnSettings_Click(object sender, EventArgs e)
        {
            pnlSetting.Visible = true;
            pnlSetting.BringToFront();
            btnBackup.Enabled = true;
            btnHotSync.Enabled = true;
            btnPrivateDisk.Enabled = true;
            btnSettings.Enabled = false;
            btnHelp.Enabled = true;

            btnBackup.BackgroundImage = MeldaVex._0.Properties.Resources.backup_button;
            btnHotSync.BackgroundImage = MeldaVex._0.Properties.Resources.hotsync_button;
            btnPrivateDisk.BackgroundImage = MeldaVex._0.Properties.Resources.privatefolder_button;
            btnSettings.BackgroundImage = MeldaVex._0.Properties.Resources.setting_button_g;

        }

        /// <summary>
        /// Opens the compiled help file chosen by LoadhelpFile in the Windows help viewer at its
        /// default page.
        /// </summary>
        private void btnHelp_Click(object sender, EventArgs e)
        {
            Help.ShowHelp(this, HelpProvider1.HelpNamespace);

        }
        #endregion


        #region Mouse Over
        /// <summary>
        /// The hover handlers have empty bodies, so button images change only in the click handlers
        /// above.
        /// </summary>
        private void btnBackup_MouseEnter(object sender, EventArgs e)
        {
        }

        private void btnBackup_MouseLeave(object sender, EventArgs e)
        {
        }


        #endregion

        #region Mouse Out
        private void btnHotSync_MouseEnter(object sender, EventArgs e)
        {
        }

        private void btnHotSync_MouseLeave(object sender, EventArgs e)
        {
        }


        private void btnPrivateDisk_MouseEnter(object sender, EventArgs e)
        {
        }

        private void btnPrivateDisk_MouseLeave(object sender, EventArgs e)
        {
        }

        private void btnSettings_MouseEnter(object sender, EventArgs e)
        {
        }

        private void btnSettings_MouseLeave(object sender, EventArgs e)
        {
        }


        private void btnHelp_MouseEnter(object sender, EventArgs e)
        {
        }

        private void btnHelp_MouseLeave(object sender, EventArgs e)
        {
        }


        #endregion
    }
}
