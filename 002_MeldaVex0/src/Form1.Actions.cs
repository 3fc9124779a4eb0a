/*
 * Handles the main window's actions: password-locking or unlocking a drive, starting manual
 * backups and synchronisations from the selected grid row, and starting scheduled ones from two
 * timers that tick once a minute. Each timer compares every task row's stored date and time with
 * the clock. The work itself is handed to backupitem and hotSync objects, which report back
 * through UpdateProgress and UpdatehotProgress. Those callbacks move to the UI thread, then
 * delete, re-date or mark the task row in globals.db and rebind the grid. The timers read dsTask
 * and dshotsync, the same data sets validateSchedule checks before exit, and closing the window
 * hides it in the tray unless Windows is shutting down or Application.Exit was called.
 */
using System;
using System.Data;
using System.Text;
using System.IO;
using System.Threading;
using System.Windows.Forms;
using System.Data.SQLite; 
using System.Data.Sql;
using System.Management;
using NLog;
using System.Resources;
using MyLocalisation;


namespace MeldaVex._0
{
    public partial class Form1 : System.Windows.Forms.Form
    {
        #region CmdLockUnlockRun_Click witten code
        /// <summary>
        /// you can select a drive wherer you want to lock or unlock   
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="e"></param>
        private void CmdLockUnlockRun_Click(object sender, EventArgs e)
        {
            // Every check below shows a message and returns early, so the drive is only locked or
            // unlocked after the selection, drive letter, password rules and lock-folder state all
            // pass; any exception is logged rather than shown to the user.
            try
            {
                String mydir = Environment.SystemDirectory;
                bool is_lock_unlock = false;
                // Keeps only the drive letter of the system directory, for example "C" from a path
                // starting with "C:\", so it can be compared with the chosen drive letter.
                mydir = mydir.Substring(0, 1);
                String mydrive = null;
                mydrive = LstLockDrive.SelectedDrive;

                // A missing selection and an empty selection both get the same message and stop
                // the handler.
                if ((mydrive) == null)
                {
                    System.Windows.Forms.MessageBox.Show(resources1.GetString("S0036"), resources1.GetString("S0051"), MessageBoxButtons.OK);
                    return;
                }
                else if ((mydrive) == "")
                {
                    System.Windows.Forms.MessageBox.Show(resources1.GetString("S0036"), resources1.GetString("S0051"), MessageBoxButtons.OK);
                    return;
                }

                // Reduces the selection to its first character, so the comparisons below work on a
                // bare letter and, through ToUpper, ignore case.
                mydrive = mydrive.Substring(0, 1);

                // The system drive is refused first, then the letters A and B; the A and B test
                // looks at the letter alone, not at the drive type.
                if ((mydir.ToUpper() == mydrive.ToUpper()))
                {
                    System.Windows.Forms.MessageBox.Show(resources1.GetString("S0015"), resources1.GetString("S0051"), MessageBoxButtons.OK);
                    return;
                }
                else if ((mydrive.ToUpper() == "A" | mydrive.ToUpper() == "B"))
                {
                    System.Windows.Forms.MessageBox.Show(resources1.GetString("S0016"), resources1.GetString("S0051"), MessageBoxButtons.OK);
                    return;
                }


                DriveInfo[] allDrives = DriveInfo.GetDrives();
                foreach (DriveInfo d in allDrives)
                {
                    Console.WriteLine("Drive {0}", d.Name);
                    Console.WriteLine("  File type: {0}", d.DriveType);

                    // DriveInfo names the drive with its colon and backslash, such as "E:\".
                    if (d.Name.ToUpper() == mydrive.ToUpper() + ":\\")
                    {
                        if ((d.DriveType == DriveType.CDRom))
                        {
                            System.Windows.Forms.MessageBox.Show(resources1.GetString("S0017"), resources1.GetString("S0051"), MessageBoxButtons.OK);
                            return;
                        }
                        else if ((d.DriveType == DriveType.Ram))
                        {
                            System.Windows.Forms.MessageBox.Show(resources1.GetString("S0018"), resources1.GetString("S0051"), MessageBoxButtons.OK);
                            return;
                        }
                        else if ((d.DriveType == DriveType.Network))
                        {
                            System.Windows.Forms.MessageBox.Show(resources1.GetString("S0018"), resources1.GetString("S0051"), MessageBoxButtons.OK);
                            return;
                        }
                        else if ((d.DriveType == DriveType.Unknown))
                        {
                            System.Windows.Forms.MessageBox.Show(resources1.GetString("S0018"), resources1.GetString("S0051"), MessageBoxButtons.OK);
                            return;
                        }
                        else if ((d.DriveType == DriveType.NoRootDirectory))
                        {
                            System.Windows.Forms.MessageBox.Show(resources1.GetString("S0018"), resources1.GetString("S0051"), MessageBoxButtons.OK);
                            return;
                        }
                    }
                }

                // Password rules, checked in this order: not empty, between 2 and 10 characters
                // inclusive, and equal to the confirmation box. A 1-character or an 11-character
                // password fails the second test, while a matching 10-character password passes
                // all three.
                if ((Txtpass.Text.Length == 0))
                {
                    System.Windows.Forms.MessageBox.Show(resources1.GetString("S0019"), resources1.GetString("S0051"), MessageBoxButtons.OK);
                    return;
                }
                else if ((Txtpass.Text.Length < 2 | Txtpass.Text.Length > 10))
                {
                    System.Windows.Forms.MessageBox.Show(resources1.GetString("S0020"), resources1.GetString("S0051"), MessageBoxButtons.OK);
                    return;
                }
                else if ((Txtpass.Text != TxtConPass.Text))
                {
                    System.Windows.Forms.MessageBox.Show(resources1.GetString("S0021"), resources1.GetString("S0051"), MessageBoxButtons.OK);
                    return;
                }
                // This suffix is appended to every lock-folder and password-file path below, so
                // the lock and unlock branches must build their paths from this one value.
                String myguid = ".{645FF040-5081-101B-9F08-00AA002F954E}";
                if (OptLock.Checked == true)
                {
                    // A folder named recycler plus the suffix at the drive root is what this code
                    // treats as the sign of a locked drive: locking is refused when it already
                    // exists, and unlocking is refused when it does not.
                    if ((Directory.Exists(mydrive + ":\\recycler" + myguid)))
                    {
                        System.Windows.Forms.MessageBox.Show(resources1.GetString("S0022"), resources1.GetString("S0051"), MessageBoxButtons.OK);
                        Txtpass.Text = "";
                        TxtConPass.Text = "";
                        return;
                    }

                    int success = -1;
                    BackupDll.Lock l = new BackupDll.Lock();
                    // LockDisk gets the bare drive letter and the typed password. It signals
                    // success by returning 0, and any other value shows the failure message. Both
                    // outcomes clear the two password boxes.
                    success = l.LockDisk(mydrive, Txtpass.Text);
                    if ((success == 0))
                    {
                        System.Windows.Forms.MessageBox.Show(resources1.GetString("S0023"), resources1.GetString("S0051"), MessageBoxButtons.OK);
                        Txtpass.Text = "";
                        TxtConPass.Text = "";
                    }
                    else
                    {
                        System.Windows.Forms.MessageBox.Show(resources1.GetString("S0024"), resources1.GetString("S0051"), MessageBoxButtons.OK);
                        Txtpass.Text = "";
                        TxtConPass.Text = "";
                    }
                }
                else if (OptUnlock.Checked == true)
                {

                    bool flag = false;
                    if ((Directory.Exists(mydrive + ":\\recycler" + myguid)))
                    {
                        flag = true;
                    }
                    else
                    {
                        is_lock_unlock = true;
                        System.Windows.Forms.MessageBox.Show(resources1.GetString("S0025"), resources1.GetString("S0051"), MessageBoxButtons.OK);
                        Txtpass.Text = "";
                        TxtConPass.Text = "";
                        return;
                    }

                    String mysysbak = null;

                    // Looks for the stored password file in five places, and the first one that
                    // exists wins. The order is: inside the lock folder with the suffix on both
                    // folder names, at the drive root with the suffix, the same two layouts
                    // without the suffix, and finally a plain recycler folder with a suffixed
                    // inner folder. In every case the file is p inside a pF folder.
                    if (File.Exists(mydrive + ":\\recycler" + myguid + "\\~~bp~~" + myguid + "\\pF\\p"))
                    {
                        mysysbak = mydrive + ":\\recycler" + myguid + "\\~~bp~~" + myguid + "\\pF\\p";
                    }
                    else if (File.Exists(mydrive + ":\\~~bp~~" + myguid + "\\pF\\p"))
                    {
                        mysysbak = mydrive + ":\\~~bp~~" + myguid + "\\pF\\p";
                    }
                    else if (File.Exists(mydrive + ":\\recycler\\~~bp~~\\pF\\p"))
                    {
                        mysysbak = mydrive + ":\\recycler\\~~bp~~\\pF\\p";
                    }
                    else if (File.Exists(mydrive + ":\\~~bp~~\\pF\\p"))
                    {
                        mysysbak = mydrive + ":\\~~bp~~\\pF\\p";
                    }
                    else if (File.Exists(mydrive + ":\\recycler\\~~bp~~" + myguid + "\\pF\\p"))
                    {
                        mysysbak = mydrive + ":\\recycler\\~~bp~~" + myguid + "\\pF\\p";
                    }
                    else
                    {
                        mysysbak = "";
                    }
                    // None of the five paths exists, so the unlock stops before any file is read
                    // and the password boxes are cleared.
                    if ((string.IsNullOrEmpty(mysysbak)))
                    {
                        System.Windows.Forms.MessageBox.Show(resources1.GetString("S0026"), resources1.GetString("S0051"),
                                                             MessageBoxButtons.OK);
                        Txtpass.Text = "";
                        TxtConPass.Text = "";
                        return;
                    }

                    // The whole file is read as text and passed to
                    // BackupDll.Encryption_decrypt.decryption. The result must equal the typed
                    // password exactly; string comparison here is ordinal and case-sensitive.
                    StreamReader sr = null;
                    sr = File.OpenText(mysysbak);
                    String mybakstr = null;
                    mybakstr = sr.ReadToEnd();
                    sr.Close();
                    String mypa = "";
                    mypa = BackupDll.Encryption_decrypt.decryption(mybakstr);

                    if ((Txtpass.Text != mypa))
                    {
                        System.Windows.Forms.MessageBox.Show(resources1.GetString("S0027"), resources1.GetString("S0051"),
                                                             MessageBoxButtons.OK);
                        Txtpass.Text = "";
                        TxtConPass.Text = "";
                        return;
                    }

                    // UnLockDisk is called a second time only when the first call returns false.
                    // The success message needs either attempt to return true.
                    bool success = false;
                    BackupDll.Unlock unL = new BackupDll.Unlock();
                    success = unL.UnLockDisk(mydrive);
                    if (success == false)
                    {
                        success = unL.UnLockDisk(mydrive);
                    }
                    if ((success == true))
                    {
                        System.Windows.Forms.MessageBox.Show(resources1.GetString("S0028"), resources1.GetString("S0051"), MessageBoxButtons.OK);
                        Txtpass.Text = "";
                        TxtConPass.Text = "";
                    }
                    else
                    {
                        System.Windows.Forms.MessageBox.Show(resources1.GetString("S0011"), resources1.GetString("S0051"), MessageBoxButtons.OK);
                        Txtpass.Text = "";
                        TxtConPass.Text = "";
                    }
                }
            }
            catch (System.Exception ex)
            {
                // Errors are logged under this method's name, and the user sees no dialog for
                // them.
                logger.ErrorException("CmdLockUnlockRun_Click", ex);

            }

        }
        #endregion

        #region CmdBack_Click writen code
        /// <summary>
        /// allow you to start a manual backup
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="e"></param>
        private void CmdBack_Click(object sender, EventArgs e)
        {
            try
            {
                // With no selected row the click does nothing. Only rows whose column 6 holds
                // "Manual" can be run by hand; other rows get a message, and
                // dtgBackup_SelectionChanged also disables the button for them.
                if (dtgBackup.SelectedRows.Count > 0)
                {
                    if (dtgBackup.SelectedRows[0].Cells[6].Value.ToString() == "Manual")
                    {
                        String source, destination, status, runstatus, dateofbackup;
                        int id;
                        // Backup grid column layout used here: 0 source, 1 destination, 2 status,
                        // 6 run status, 7 numeric id. Convert.ToInt32 throws on a non-numeric id,
                        // and that exception lands in the catch and is logged.
                        source = dtgBackup.SelectedRows[0].Cells[0].Value.ToString();
                        destination = dtgBackup.SelectedRows[0].Cells[1].Value.ToString();
                        runstatus = dtgBackup.SelectedRows[0].Cells[5].Value.ToString();
                        dateofbackup = dtgBackup.SelectedRows[0].Cells[3].Value.ToString();

                        dateofbackup = dtgBackup.SelectedRows[0].Cells[4].Value.ToString();

                        status = dtgBackup.SelectedRows[0].Cells[2].Value.ToString();
                        runstatus = dtgBackup.SelectedRows[0].Cells[6].Value.ToString();
                        id = Convert.ToInt32(dtgBackup.SelectedRows[0].Cells[7].Value.ToString());

                        // The item carries the row id so that UpdateProgress can change the same
                        // database row when the backup reports back. RunStatus "Manual" makes a
                        // successful run delete that row.
                        backupitem b = new backupitem();
                        b.SourcePath = source;
                        b.DestinationPath = destination;
                        b.status = status;

                        b.RunStatus = "Manual";
                        b.id = id;
                        // The callback is attached before StartManualbackup is called;
                        // UpdateProgress handles calls from any thread by moving them to the UI
                        // thread.
                        b.delegateUpdateStatus = UpdateProgress;
                        b.StartManualbackup();                        
                    }
                    else
                    {
                        System.Windows.Forms.MessageBox.Show(resources1.GetString("S0029"), resources1.GetString("S0051"), MessageBoxButtons.OK);
                        return;
                    }
                }
                else
                {
                    return;
                }
            }
            catch (System.Exception ex)
            {
                logger.ErrorException("CmdBack_Click", ex);
            }


        }
        #endregion

        #region UpdatehotProgress
        /// <summary>
        /// update the listview when the hotsynchronisation is done or failed
        /// </summary>
        /// <param name="Item"></param>
        /// <param name="status"></param>
        /// <param name="msg"></param>
        public void UpdatehotProgress(hotSync Item, SyncStatus status, String msg)
        {
            try
            {
                int noOfdays;
                DateTime nextdate;
                string strnextdate;
                // Calls can come from a worker thread. When InvokeRequired is true, the same
                // method is re-run on the UI thread through an UpdateHotStatus delegate with the
                // same three arguments, and Invoke waits for it, so all control and database work
                // below happens on the UI thread.
                if (this.InvokeRequired == true)
                {
                    UpdateHotStatus dc = new UpdateHotStatus(UpdatehotProgress);

                    this.Invoke(dc, new object[] {
                                Item,
                                status,
                                msg
                            });
                }
                else
                {
                    // TRANSFERRING only shows the sync progress bar. Status values that none of
                    // the branches below handle leave the form unchanged.
                    if (status == SyncStatus.TRANSFERRING)
                    {
                        this.pgbHotsync.Visible = true;

                    }
                    else if (status == SyncStatus.COMPLETE)
                    {
                        // Manual sync rows are removed after success. Scheduled rows are kept: a
                        // one-off "Date" row is marked Successful, while a repeating "Day" row is
                        // moved forward and then marked Successful.
                        if (Item.RunStatus == "Manual")
                        {
                            globals.db.DeleteFromHotSynctable(Item.id);
                        }
                        else if (Item.RunStatus == "Scheduled")
                        {
                            if (Item.type == "Date")
                            {
                                globals.db.UpdateStatusFromHotSynctable(Item.id, "Successful");
                            }
                            else if (Item.type == "Day")
                            {
                                // The next run date is today at midnight plus dayofmonth days,
                                // stored as a short date string in the same format the tick
                                // handlers compare against. For example, a dayofmonth of "7" sets
                                // the row to seven days after today. A non-numeric value throws
                                // before any update, so the row stays unchanged and the error is
                                // logged.
                                noOfdays = Convert.ToInt32(Item.dayofmonth);

                                nextdate = DateTime.Now.Date;
                                nextdate = nextdate.AddDays(noOfdays);
                                nextdate = nextdate.Date;
                                strnextdate = nextdate.ToShortDateString();
                                globals.db.UpdateFromHotSynctable(Item.id, strnextdate);
                                globals.db.UpdateStatusFromHotSynctable(Item.id, "Successful");

                            }

                        }

                        // Rebinds the grid from the database so the deleted or updated row shows,
                        // hides the bar, then restores the window if it was hidden in the tray or
                        // minimised.
                        bindhotsyncList();
                        this.pgbHotsync.Visible = false;
                        if (this.Visible == false | this.WindowState == FormWindowState.Minimized)
                        {
                            this.Visible = true;
                            this.WindowState = FormWindowState.Normal;
                        }
                    }
                    else if (status == SyncStatus.ERROR)
                    {
                        // On error, a tray balloon shows the localised prefix followed by msg from
                        // the sync, and the window is brought back.
                        NotifyIcon1.BalloonTipText = resources1.GetString("S0030") + msg;
                        NotifyIcon1.BalloonTipIcon = ToolTipIcon.Error;
                        NotifyIcon1.ShowBalloonTip(60);
                        if (this.Visible == false | this.WindowState == FormWindowState.Minimized)
                        {
                            this.Visible = true;
                            this.WindowState = FormWindowState.Normal;
                        }
                        this.pgbHotsync.Visible = false;
                        // A failed scheduled "Day" row is still moved forward by dayofmonth days,
                        // so it does not run again on today's date. "Date" rows and manual rows
                        // are only marked Failed and are kept in the table.
                        if (Item.RunStatus == "Scheduled")
                        {
                            if (Item.type == "Date")
                            {
                                globals.db.UpdateStatusFromHotSynctable(Item.id, "Failed");
                            }
                            else if (Item.type == "Day")
                            {
                                noOfdays = Convert.ToInt32(Item.dayofmonth);

                                nextdate = DateTime.Now.Date;
                                nextdate = nextdate.AddDays(noOfdays);
                                nextdate = nextdate.Date;
                                strnextdate = nextdate.ToShortDateString();
                                globals.db.UpdateFromHotSynctable(Item.id, strnextdate);
                                globals.db.UpdateStatusFromHotSynctable(Item.id, "Failed");

                            }


                        }
                        else if (Item.RunStatus == "Manual")
                        {
                            globals.db.UpdateStatusFromHotSynctable(Item.id, "Failed");
                        }
                        bindhotsyncList();
                    }
                }

            }
            catch (System.Exception ex)
            {
                logger.ErrorException("UpdatehotProgress", ex);

            }

        }
        #endregion

        #region UpdateProgress witten code
        /// <summary>
        /// update the listview when the backup is done
        /// </summary>
        /// <param name="Item"></param>
        /// <param name="status"></param>
        /// <param name="msg"></param>
        public void UpdateProgress(backupitem Item, BackupStatus status, String msg)
        {
            try
            {
                int noOfdays;
                DateTime nextdate;
                string strnextdate;

                // Same UI-thread hand-off as UpdatehotProgress, here through an
                // updateStatusAdvance delegate.
                if (this.InvokeRequired == true)
                {
                    updateStatusAdvance dc = new updateStatusAdvance(UpdateProgress);

                    this.Invoke(dc, new object[] { Item, status, msg });
                }
                else
                {
                    if (status == BackupStatus.TRANSFERRING)
                    {
                        this.pgbProgressBar.Visible = true;

                    }
                    else if (status == BackupStatus.COMPLETE)
                    {

                        // Same row handling as the sync callback, but on the backup table: manual
                        // rows are deleted after success, scheduled "Date" rows are marked
                        // Successful, and scheduled "Day" rows are moved forward by dayofmonth
                        // days.
                        if (Item.RunStatus == "Manual")
                        {
                            globals.db.DeleteFrombackuptable(Item.id);
                        }
                        else if (Item.RunStatus == "Scheduled")
                        {
                            if (Item.type == "Date")
                            {
                                globals.db.UpdateStatusFrombackuptable(Item.id, "Successful");
                            }
                            else if (Item.type == "Day")
                            {
                                // The day count is added to today regardless of month length; for
                                // example, "30" always places the next run thirty days after
                                // today.
                                noOfdays = Convert.ToInt32(Item.dayofmonth);

                                nextdate = DateTime.Now.Date;
                                nextdate = nextdate.AddDays(noOfdays);
                                nextdate = nextdate.Date;
                                strnextdate = nextdate.ToShortDateString();
                                globals.db.UpdateFrombackuptable(Item.id, strnextdate);
                                globals.db.UpdateStatusFrombackuptable(Item.id, "Successful");

                            }
                        }

                        bindBackupList();
                        this.pgbProgressBar.Visible = false;
                        if (this.Visible == false | this.WindowState == FormWindowState.Minimized)
                        {
                            this.Visible = true;
                            this.WindowState = FormWindowState.Normal;
                        }
                    }
                    else if (status == BackupStatus.BakupERROR)
                    {
                        // The error text is the localised prefix followed by msg from backupitem.
                        NotifyIcon1.BalloonTipText = resources1.GetString("S0031") + msg;
                        NotifyIcon1.BalloonTipIcon = ToolTipIcon.Error;
                        NotifyIcon1.ShowBalloonTip(60);
                        if (this.Visible == false | this.WindowState == FormWindowState.Minimized)
                        {
                            this.Visible = true;
                            this.WindowState = FormWindowState.Normal;
                        }
                        this.pgbProgressBar.Visible = false;
                        // As with sync, a failed scheduled "Day" row is re-dated so it waits for
                        // its next interval, while "Date" and manual rows are only marked Failed.
                        if (Item.RunStatus == "Scheduled")
                        {
                            if (Item.type == "Date")
                            {
                                globals.db.UpdateStatusFrombackuptable(Item.id, "Failed");
                            }
                            else if (Item.type == "Day")
                            {
                                noOfdays = Convert.ToInt32(Item.dayofmonth);

                                nextdate = DateTime.Now.Date;
                                nextdate = nextdate.AddDays(noOfdays);
                                nextdate = nextdate.Date;
                                strnextdate = nextdate.ToShortDateString();
                                globals.db.UpdateFrombackuptable(Item.id, strnextdate);
                                globals.db.UpdateStatusFrombackuptable(Item.id, "Failed");

                            }
                        }
                        else if (Item.RunStatus == "Manual")
                        {
                            globals.db.UpdateStatusFrombackuptable(Item.id, "Failed");
                        }
                        bindBackupList();
                    }

                }

            }
            catch (System.Exception ex)
            {

                logger.ErrorException("UpdateProgress", ex);
            }

        }
        #endregion


        #region tmrAdvancebackup_Tick witten code
        /// <summary>
        /// start a scheduled backup
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="e"></param>
        private void tmrAdvancebackup_Tick(object sender, EventArgs e)
        {
            try
            {
                // Setting the interval on every tick keeps the timer at one minute. Each tick
                // checks every row of table 0 in dsTask once.
                tmrAdvancebackup.Interval = 60000;
                int count = 0;
                // Each tick takes the rows that fell due since the tick before it, so a tick that
                // comes late, or a minute that passes without one, still starts a row, and only once.
                DateTime tickedFrom = backupTickedTo;
                backupTickedTo = DateTime.Now;

                if (dsTask.Tables.Count > 0)
                {
                    if (dsTask.Tables[0].Rows.Count > 0)
                    {
                        for (count = 0; count <= dsTask.Tables[0].Rows.Count - 1; count++)
                        {
                            // Manual rows have no date.
                            if ((dsTask.Tables[0].Rows[count].ItemArray[4].ToString() != ""))
                            {
                                //Start backup
                                if (IsDue(dsTask.Tables[0].Rows[count], tickedFrom, backupTickedTo))
                                {
                                    // The scheduled item is built from the whole row, with
                                    // UpdateProgress already attached by CreateBackupItem, and is
                                    // started with Startbackup rather than StartManualbackup.
                                    backupitem backup = CreateBackupItem(dsTask.Tables[0].Rows[count]);

                                    backup.RunStatus = "Scheduled";
                                    backup.Startbackup();
                                }
                            }
                        }
                    }
                }

            }
            catch (System.Exception ex)
            {
                logger.ErrorException("tmrAdvancebackup_Tick", ex);

            }


        }

        /// <summary>
        /// True when the row's date (column 4) at its "H:mm" time (column 5) lies after from and
        /// not after to.
        /// </summary>
        private bool IsDue(DataRow dr, DateTime from, DateTime to)
        {
            DateTime due = Convert.ToDateTime(dr[4].ToString()).Add(Convert.ToDateTime(dr[5].ToString()).TimeOfDay);
            return (due > from) & (due <= to);
        }

        /// <summary>
        /// Maps a task row by position: 0 id, 1 source, 2 destination, 3 day count, 4 date, 5 time,
        /// 6 status, 7 type. If a conversion throws, the error is logged and the item is returned
        /// holding only the fields set before the failure, possibly without its callback, so
        /// callers always get a non-null object.
        /// </summary>
        private backupitem CreateBackupItem(DataRow dr)
        {
            backupitem b = new backupitem();
            try
            {
                b.id = Convert.ToInt32(dr[0]);
                b.SourcePath = dr[1].ToString();
                b.DestinationPath = dr[2].ToString();
                b.dayofmonth = dr[3].ToString();
                b.dateofbackup = dr[4].ToString();
                b.timeofbackup = dr[5].ToString();
                b.status = dr[6].ToString();
                b.type = dr[7].ToString();
                b.delegateUpdateStatus = UpdateProgress;
                return b;

            }
            catch (System.Exception ex)
            {
                logger.ErrorException("CreateBackupItem", ex);
                return b;
            }

        }
        #endregion

        #region btnSynchronisation_Click
        /// <summary>
        /// allow you to start a manual synchronisation 
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="e"></param>
        private void btnSynchronisation_Click(object sender, EventArgs e)
        {
            try
            {
                // The sync grid layout differs from the backup grid: 0 source, 1 destination, 2
                // direction, 3 status, 7 run status, 8 id. Only a selected "Manual" row is
                // started; any other click does nothing and shows no message.
                if (dtgHotSync.SelectedRows.Count > 0)
                {
                    if (dtgHotSync.SelectedRows[0].Cells[7].Value.ToString() == "Manual")
                    {
                        String source, destination, status, runstatus, dateofbackup, Direction;
                        int id;
                        source = dtgHotSync.SelectedRows[0].Cells[0].Value.ToString();
                        destination = dtgHotSync.SelectedRows[0].Cells[1].Value.ToString();

                        Direction = dtgHotSync.SelectedRows[0].Cells[2].Value.ToString();

                        runstatus = dtgHotSync.SelectedRows[0].Cells[6].Value.ToString();
                        dateofbackup = dtgHotSync.SelectedRows[0].Cells[4].Value.ToString();

                        dateofbackup = dtgHotSync.SelectedRows[0].Cells[5].Value.ToString();

                        status = dtgHotSync.SelectedRows[0].Cells[3].Value.ToString();
                        runstatus = dtgHotSync.SelectedRows[0].Cells[7].Value.ToString();
                        id = Convert.ToInt32(dtgHotSync.SelectedRows[0].Cells[8].Value.ToString());

                        // Direction from column 2 is passed to the hotSync item, and
                        // UpdatehotProgress is attached through b.up before Startbackup is called.
                        hotSync b = new hotSync();
                        b.SourcePath = source;
                        b.DestinationPath = destination;
                        b.status = status;

                        b.RunStatus = "Manual";
                        b.id = id;
                        b.Direction = Direction;

                        b.up = UpdatehotProgress;

                        b.Startbackup();                        

                    }
                }
            }
            catch (System.Exception ex)
            {
                logger.ErrorException("btnSynchronisation_Click", ex);
            }

        }
        #endregion

        #region tnrHotSync_Tick
        /// <summary>
        /// start a scheduled hotsync
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="e"></param>
        private void tnrHotSync_Tick(object sender, System.EventArgs e)
        {
            try
            {
                // Works like tmrAdvancebackup_Tick but over dshotsync. It uses the same one-minute
                // interval, the same due rule over the date and time columns 4 and 5, and builds
                // its items through CreatehotSyncItem.
                tnrHotSync.Interval = 60000;
                int count;
                DateTime tickedFrom = hotSyncTickedTo;
                hotSyncTickedTo = DateTime.Now;

                if (dshotsync.Tables.Count > 0)
                {
                    if (dshotsync.Tables[0].Rows.Count > 0)
                    {
                        count = 0;
                        for (count = 0; count <= dshotsync.Tables[0].Rows.Count - 1; count++)
                        {
                            if ((dshotsync.Tables[0].Rows[count].ItemArray[4].ToString() != ""))
                            {
                                //Start backup
                                if (IsDue(dshotsync.Tables[0].Rows[count], tickedFrom, hotSyncTickedTo))
                                {
                                    hotSync backup = CreatehotSyncItem(dshotsync.Tables[0].Rows[count]);

                                    backup.RunStatus = "Scheduled";
                                    backup.Startbackup();
                                }
                            }
                        }
                    }
                }

            }
            catch (System.Exception ex)
            {
                logger.ErrorException("tnrHotSync_Tick", ex);

            }

        }

        /// <summary>
        /// Same positional mapping as CreateBackupItem, plus column 8 for the direction. On failure
        /// the error is logged and the partly filled item is returned.
        /// </summary>
        private hotSync CreatehotSyncItem(DataRow dr)
        {
            hotSync b = new hotSync();

            try
            {
                b.id = Convert.ToInt32(dr[0].ToString());
                b.SourcePath = dr[1].ToString();
                b.DestinationPath = dr[2].ToString();
                b.Direction = dr[8].ToString();
                b.dayofmonth = dr[3].ToString();
                b.dateofbackup = dr[4].ToString();
                b.timeofbackup = dr[5].ToString();
                b.status = dr[6].ToString();
                b.type = dr[7].ToString();
                b.up = UpdatehotProgress;
                return b;
            }
            catch (System.Exception ex)
            {
                logger.ErrorException("tnrHotSync_Tick", ex);
                return b;
            }
        }
        #endregion

        #region Form1_SizeChanged
        private void Form1_SizeChanged(object sender, EventArgs e)
        {
        }
        #endregion

        #region NotifyIcon1_MouseDoubleClick
        /// <summary>
        /// allow the form1 appear 
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="e"></param>
        private void NotifyIcon1_MouseDoubleClick(object sender, MouseEventArgs e)
        {
            // Double-clicking the tray icon shows and restores the window from the hidden,
            // minimised state that Form1_FormClosing leaves it in.
            this.Opacity = 100;
            this.Visible = true;
            this.WindowState = FormWindowState.Normal;
        }
        #endregion

        #region Form1_FormClosing
        /// <summary>
        /// allow to stay open even thought we click close button
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="e"></param>
        private void Form1_FormClosing(object sender, FormClosingEventArgs e)
        {
            try
            {
                // Only a Windows shutdown or an Application.Exit call lets the form really close,
                // and the tray icon is disposed then. Every other close, such as the title-bar
                // button, is cancelled: the window is hidden and minimised, and a tray balloon is
                // shown.
                if ((e.CloseReason == CloseReason.WindowsShutDown | e.CloseReason == CloseReason.ApplicationExitCall))
                {
                    this.NotifyIcon1.Dispose();
                    
                }
                else
                {
                    this.Visible = false;
                    this.WindowState = FormWindowState.Minimized;
                    e.Cancel = true;
                    NotifyIcon1.ShowBalloonTip(30, resources1.GetString("S0032"), resources1.GetString("S0033"), ToolTipIcon.Info);
                }
            }
            catch (System.Exception ex)
            {
                logger.ErrorException("Form1_FormClosing", ex);
            }

        }
        #endregion

        #region validateSchedule
        /// <summary>
        /// check if we have a scedulation to warn the user
        /// </summary>
        /// <returns></returns>
        private bool validateSchedule()
        {
            // Returns true when either the backup task set or the sync task set has at least one
            // row in its first table. A set with no tables, or an empty first table, counts as
            // having no schedule.
            if (dsTask.Tables.Count > 0)
            {
                if (dsTask.Tables[0].Rows.Count > 0)
                {
                    return true;
                }
            }
            if (dshotsync.Tables.Count > 0)
            {
                if (dshotsync.Tables[0].Rows.Count > 0)
                {
                    return true;
                }


            }
            return false;

        }
        #endregion

        #region radAutoShut2_CheckedChanged
        private void radAutoShut2_CheckedChanged(System.Object sender, System.EventArgs e)
        {
            // The shutdown hour and minute boxes are enabled only while this option is checked.
            if (radAutoShut2.Checked == true)
            {
                cmbAutoShutHour.Enabled = true;
                cmbAutoMin.Enabled = true;
            }
            else
            {
                cmbAutoShutHour.Enabled = false;
                cmbAutoMin.Enabled = false;

            }
        }
        #endregion

        #region radAutoShut3_CheckedChanged
        private void radAutoShut3_CheckedChanged(System.Object sender, System.EventArgs e)
        {
            // The shutdown time boxes are disabled while this option is checked and enabled again
            // when it is cleared.
            if (radAutoShut3.Checked == true)
            {
                cmbAutoShutHour.Enabled = false;
                cmbAutoMin.Enabled = false;
            }
            else
            {
                cmbAutoShutHour.Enabled = true;
                cmbAutoMin.Enabled = true;

            }
        }
        #endregion

        #region dtgBackup_SelectionChanged
        private void dtgBackup_SelectionChanged(System.Object sender, System.EventArgs e)
        {
            // Delete is available for any selected row, but the manual run button only for rows
            // whose column 6 is "Manual", which matches the check in CmdBack_Click.
            if (dtgBackup.SelectedRows.Count > 0)
            {
                CmdbackupDelete.Enabled = true;
                if (dtgBackup.SelectedRows[0].Cells[6].Value.ToString() == "Manual")
                {
                    CmdBack.Enabled = true;
                }
                else
                {
                    CmdBack.Enabled = false;
                }
            }
            else
            {
                CmdbackupDelete.Enabled = false;
                CmdBack.Enabled = false;
            }
        }
        #endregion

        #region radAssignBackupDate_CheckedChanged
        private void radAssignBackupDate_CheckedChanged(System.Object sender, System.EventArgs e)
        {
            // The date option and the day option enable opposite pairs of controls. Only the
            // handler of the newly checked button acts, so unchecking a button changes nothing
            // here.
            if ((radAssignBackupDate.Checked))
            {
                cmbday.Enabled = false;
                tmpAssignBackupDay.Enabled = false;
                dtpAssignBackupDate.Enabled = true;
                tmpAssignBackupDate.Enabled = true;
            }

        }
        #endregion

        #region radAssignBackupDay_CheckedChanged
        private void radAssignBackupDay_CheckedChanged(System.Object sender, System.EventArgs e)
        {
            if ((radAssignBackupDay.Checked))
            {
                cmbday.Enabled = true;
                tmpAssignBackupDay.Enabled = true;
                dtpAssignBackupDate.Enabled = false;
                tmpAssignBackupDate.Enabled = false;

            }

        }
        #endregion

        #region radHostSyncbackupDate_CheckedChanged
        private void radHostSyncbackupDate_CheckedChanged(System.Object sender, System.EventArgs e)
        {
            // Same pattern for the sync schedule: the date option enables the date picker and
            // first time box, and disables the day combo and second time box.
            if ((radHostSyncbackupDate.Checked))
            {
                this.dtphotSyncbackupdate.Enabled = true;
                this.tmphotSynctime1.Enabled = true;
                this.cmbHotSync.Enabled = false;
                this.tmphotSynctime2.Enabled = false;
            }

        }
        #endregion

        #region radHostSyncbackupDay_CheckedChanged
        private void radHostSyncbackupDay_CheckedChanged(System.Object sender, System.EventArgs e)
        {
            // The day option reverses the pair enabled by radHostSyncbackupDate_CheckedChanged.
            if ((radHostSyncbackupDay.Checked))
            {
                this.dtphotSyncbackupdate.Enabled = false;
                this.tmphotSynctime1.Enabled = false;
                this.cmbHotSync.Enabled = true;
                this.tmphotSynctime2.Enabled = true;
            }

        }
        #endregion

        #region cmsOpen_Click
        private void cmsOpen_Click(object sender, EventArgs e)
        {
            // Restores the window from the tray menu only when it is minimised or hidden.
            if ((WindowState == FormWindowState.Minimized | !(this.Visible)))
            {
                this.Visible = true;
                this.WindowState = FormWindowState.Normal;
            }

        }
        #endregion

        #region mnuExit_Click
        private void mnuExit_Click(object sender, EventArgs e)
        {

            bool schedulefound;
            // If any task exists, the user is asked to confirm exiting, and answering No hides the
            // window to the tray with a balloon instead. Application.Exit raises FormClosing with
            // ApplicationExitCall, which Form1_FormClosing lets through.
            schedulefound = validateSchedule();

            if (schedulefound)
            {
                DialogResult i = System.Windows.Forms.MessageBox.Show(resources1.GetString("S0034"), resources1.GetString("S0051"), MessageBoxButtons.YesNo);
                if ((i == DialogResult.No))
                {
                    NotifyIcon1.BalloonTipText = resources1.GetString("S0035");
                    this.Visible = false;
                    this.WindowState = FormWindowState.Minimized;
                    NotifyIcon1.ShowBalloonTip(30);
                }
                else
                {
                    try
                    {
                        System.Windows.Forms.Application.Exit();
                    }
                    catch (Exception)
                    {
                    }
                }
            }
            else
            {
                System.Windows.Forms.Application.Exit();
            }

        }
        #endregion

        #region dtgHotSync_CellContentClick
        private void dtgHotSync_CellContentClick(object sender, DataGridViewCellEventArgs e)
        {

        }
        #endregion

        #region dtgHotSync_SelectionChanged
        private void dtgHotSync_SelectionChanged(object sender, EventArgs e)
        {
            // Same enabling rule as dtgBackup_SelectionChanged, but the run status is read from
            // column 7 of the sync grid.
            if (dtgHotSync.SelectedRows.Count > 0)
            {
                btnSyncDelete.Enabled = true;
                if (dtgHotSync.SelectedRows[0].Cells[7].Value.ToString() == "Manual")
                {
                    btnSynchronisation.Enabled = true;
                }
                else
                {
                    btnSynchronisation.Enabled = false;
                }
            }
            else
            {
                btnSyncDelete.Enabled = false;
                btnSynchronisation.Enabled = false;
            }

        }
        #endregion

        #region tmphotSynctime1_ValueChanged
        private void tmphotSynctime1_ValueChanged(object sender, EventArgs e)
        {

        }
        #endregion

        #region OptLock_CheckedChanged
        private void OptLock_CheckedChanged(object sender, EventArgs e)
        {

        }
        #endregion

        #region timer1_Tick
        private void timer1_Tick(object sender, EventArgs e)
        {

            // Stops itself first so each Start gives a single tick, then refreshes LStLock.
            timer1.Stop();
            this.LStLock_refresh();
        }

        private delegate void drfill();
        #endregion

        #region tmrMaximizeWindow_Tick
        private void tmrMaximizeWindow_Tick(object sender, EventArgs e)
        {
            // Acts only while the window is minimised or hidden in the tray, as cmsOpen_Click does.
            // The timer is stopped during the globals.db.MaximizeWindow check so ticks cannot
            // overlap it, and it is started again whatever the result; exceptions from the check or
            // from showing the form are ignored.
            if ((WindowState == FormWindowState.Minimized | !(this.Visible)))
            {
                tmrMaximizeWindow.Stop();
                try
                {
                    if ((globals.db.MaximizeWindow()))
                    {
                        showform1();
                        this.Visible = true;
                    }
                }
                catch (Exception)
                {
                }

                tmrMaximizeWindow.Start();
            }
        }
        #endregion

    }
}
