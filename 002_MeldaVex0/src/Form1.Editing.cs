/*
 * Wires the main window's backup, synchronisation, auto-shutdown and language controls to the
 * shared database object in globals.db and to the localised resource manager resources1. Each add
 * handler checks the form input, builds a schedule as a type string ("Date", "Day" or "Manual")
 * plus a date and an H:MM time string, and then saves the row. On success it refreshes the
 * matching grid through bindBackupList or bindhotsyncList. globals.lang and globals.cul are set by
 * the language handler and read by every hover handler to pick language-specific button images.
 * The auto-shutdown fields autoshut_type, autoshut_hour, autoshut_min and the tick counter
 * timestart are written by the confirm handler and read once a minute by the timer, which calls
 * shutdownSystem when the count reaches the configured delay.
 */
using System;
using System.ComponentModel;
using System.Data;
using System.Drawing;
using System.Text;
using System.Windows.Forms;

using System.Data.SQLite;
using System.Threading;
using System.Management;
using System.Globalization;
using MyLocalisation;
using System.IO;
using MeldaVex._0;
using System.Security.Permissions;

namespace MeldaVex._0
{
    public partial class Form1 : Form
    {
        #region File-button_Action
        /// <summary>
        /// The folder-browse buttons swap between two fixed images from Properties.Resources on
        /// hover, so their look does not depend on the interface language.
        /// </summary>
        private void CmdChooseSource_MouseEnter(object sender, EventArgs e)
        {
            CmdChooseSource.BackgroundImage = Properties.Resources.browse_mouse;
        }
        private void CmdChooseSource_MouseLeave(object sender, EventArgs e)
        {
            CmdChooseSource.BackgroundImage = Properties.Resources.browse;
        }
        private void CmdChooseDest_MouseEnter(object sender, EventArgs e)
        {
            CmdChooseDest.BackgroundImage = Properties.Resources.browse_mouse;
        }
        private void CmdChooseDest_MouseLeave(object sender, EventArgs e)
        {
            CmdChooseDest.BackgroundImage = Properties.Resources.browse;
        }
        private void CmdbackupAdd_MouseLeave(object sender, EventArgs e)
        {
            // Leaving the button restores the designer image stored under the control's own
            // resource key, which follows the UI culture resources1 was built for.
            CmdbackupAdd.BackgroundImage = ((System.Drawing.Image)(resources1.GetObject("CmdbackupAdd.BackgroundImage")));
        }
        private void CmdbackupAdd_MouseEnter(object sender, EventArgs e)
        {
            // The hover image key is built from globals.lang, so after a switch to German the
            // lookup is "add_mouse_de". A culture without a matching entry would give a null
            // image.
            CmdbackupAdd.BackgroundImage = ((System.Drawing.Image)(resources1.GetObject("add_mouse_" + globals.lang)));
        }
        private void CmdbackupDelete_MouseEnter(object sender, EventArgs e)
        {
            // The delete and back buttons set Image rather than BackgroundImage, so the hover swap
            // must use the same property the designer filled.
            CmdbackupDelete.Image = ((System.Drawing.Image)(resources1.GetObject("delete_Mouse_" + globals.lang)));
        }
        private void CmdbackupDelete_MouseLeave(object sender, EventArgs e)
        {
            CmdbackupDelete.Image = ((System.Drawing.Image)(resources1.GetObject("CmdbackupDelete.Image")));
        }
        private void CmdBack_MouseLeave(object sender, EventArgs e)
        {
            CmdBack.Image = ((System.Drawing.Image)(resources1.GetObject("CmdBack.Image")));
        }
        private void CmdBack_MouseEnter(object sender, EventArgs e)
        {
            CmdBack.Image = ((System.Drawing.Image)(resources1.GetObject("backup_mouse_" + globals.lang)));
        }
        private void btnhotSyncBrowse1_MouseEnter(object sender, EventArgs e)
        {
            // The sync browse buttons share the same language-neutral browse images as the backup
            // ones.
            btnhotSyncBrowse1.BackgroundImage = Properties.Resources.browse_mouse;
        }

        private void btnhotSyncBrowse1_MouseLeave(object sender, EventArgs e)
        {
            btnhotSyncBrowse1.BackgroundImage = Properties.Resources.browse;
        }
        private void btnhotSyncBrowse2_MouseEnter(object sender, EventArgs e)
        {
            btnhotSyncBrowse2.BackgroundImage = Properties.Resources.browse_mouse;
        }

        private void btnhotSyncBrowse2_MouseLeave(object sender, EventArgs e)
        {
            btnhotSyncBrowse2.BackgroundImage = Properties.Resources.browse;
        }

        private void btnhotSyncAdd_MouseEnter(object sender, EventArgs e)
        {
            btnhotSyncAdd.BackgroundImage = ((System.Drawing.Image)(resources1.GetObject("add_mouse_" + globals.lang)));
        }

        private void btnhotSyncAdd_MouseLeave(object sender, EventArgs e)
        {
            btnhotSyncAdd.BackgroundImage = ((System.Drawing.Image)(resources1.GetObject("btnhotSyncAdd.BackgroundImage")));
        }

        private void btnSyncDelete_MouseEnter(object sender, EventArgs e)
        {
            btnSyncDelete.Image = ((System.Drawing.Image)(resources1.GetObject("delete_Mouse_" + globals.lang)));
        }

        private void btnSyncDelete_MouseLeave(object sender, EventArgs e)
        {
            btnSyncDelete.Image = ((System.Drawing.Image)(resources1.GetObject("btnSyncDelete.Image")));
        }

        private void btnSynchronisation_MouseEnter(object sender, EventArgs e)
        {
            btnSynchronisation.Image = ((System.Drawing.Image)(resources1.GetObject("syncchronisation_mouse_" + globals.lang)));
        }

        private void btnSynchronisation_MouseLeave(object sender, EventArgs e)
        {
            btnSynchronisation.Image = ((System.Drawing.Image)(resources1.GetObject("btnSynchronisation.Image")));
        }

        private void CmdLockUnlockRun_MouseEnter(object sender, EventArgs e)
        {
            // All confirm-style buttons share the "confirm_Mouse_" image family and differ only in
            // the key used to restore them.
            CmdLockUnlockRun.BackgroundImage = ((System.Drawing.Image)(resources1.GetObject("confirm_Mouse_" + globals.lang)));
        }

        private void CmdLockUnlockRun_MouseLeave(object sender, EventArgs e)
        {
            CmdLockUnlockRun.BackgroundImage = ((System.Drawing.Image)(resources1.GetObject("CmdLockUnlockRun.BackgroundImage")));
        }

        //AutoShutDown
        private void btnAutoShutConfirm_MouseEnter(object sender, EventArgs e)
        {
            btnAutoShutConfirm.BackgroundImage = ((System.Drawing.Image)(resources1.GetObject("confirm_Mouse_" + globals.lang)));
        }

        private void btnAutoShutConfirm_MouseLeave(object sender, EventArgs e)
        {
            btnAutoShutConfirm.BackgroundImage = ((System.Drawing.Image)(resources1.GetObject("btnAutoShutConfirm.BackgroundImage")));
        }

        private void btnLangConfirm_MouseLeave(object sender, EventArgs e)
        {
            btnLangConfirm.BackgroundImage = ((System.Drawing.Image)(resources1.GetObject("btnLangConfirm.BackgroundImage")));
        }

        private void btnLangConfirm_MouseEnter(object sender, EventArgs e)
        {
            btnLangConfirm.BackgroundImage = ((System.Drawing.Image)(resources1.GetObject("confirm_Mouse_" + globals.lang)));
        }

        //advance backup
        private void CmdChooseSource_Click(object sender, EventArgs e)
        {
            // One folderBrowserDialog1 serves all four browse buttons, so it opens on whichever
            // path was picked last. Cancelling leaves the text box unchanged.
            if (folderBrowserDialog1.ShowDialog() == System.Windows.Forms.DialogResult.OK)
            {
                TxtBackSource.Text = folderBrowserDialog1.SelectedPath;
            }
        }

        private void CmdChooseDest_Click(object sender, EventArgs e)
        {
            if (folderBrowserDialog1.ShowDialog() == System.Windows.Forms.DialogResult.OK)
            {
                TxtBackDest.Text = folderBrowserDialog1.SelectedPath;
            }
        }

        private void btnhotSyncBrowse1_Click(object sender, EventArgs e)
        {
            if (folderBrowserDialog1.ShowDialog() == System.Windows.Forms.DialogResult.OK)
            {
                txtHostSyncsource.Text = folderBrowserDialog1.SelectedPath;
            }
        }

        private void btnhotSyncBrowse2_Click(object sender, EventArgs e)
        {
            if (folderBrowserDialog1.ShowDialog() == System.Windows.Forms.DialogResult.OK)
            {
                txtHostSyncDest.Text = folderBrowserDialog1.SelectedPath;
            }
        }

        #endregion
        #region Function_calls

        /// <summary>
        /// Checks and saves a backup job. It stops at the first failed check, shows the
        /// size/free-space summary for the user to confirm, and refuses drives reported as RAW
        /// before it writes to the backup table.
        /// </summary>
        private void CmdbackupAdd_Click(object sender, EventArgs e)
        {
            try
            {
                bool bresult;
                string cBackupType = "";
                string cTime = "";
                string cDate = "";
                long lcal;
                // Both paths must be non-empty. The non-short-circuit | still evaluates both
                // tests, which is harmless here.
                if (!(string.IsNullOrEmpty(TxtBackSource.Text) | string.IsNullOrEmpty(TxtBackDest.Text)))
                {

                    string s_Source = TxtBackSource.Text;
                    string s_Dest = TxtBackDest.Text;

                    //checking the backup type
                    if (radAdvance.Checked == true)
                    {
                        //AssignBackup
                        if (radAssignBackupDate.Checked == true)
                        {
                            //checking for valid date
                            if (dtpAssignBackupDate.Value.Date < DateTime.Now.Date)
                            {
                                // Only the date part is compared, so any time today passes this
                                // test and is checked separately below.
                                MessageBox.Show((resources1.GetString("S0002")), resources1.GetString("S0051"));
                                return;
                            }

                            //checking the time.if the date and time are in past disallowing 
                            bool t1 = (tmpAssignBackupDate.Value.TimeOfDay.TotalHours < DateTime.Now.TimeOfDay.TotalHours);
                            bool t2 = (tmpAssignBackupDate.Value.TimeOfDay.TotalMinutes <= DateTime.Now.TimeOfDay.TotalMinutes);
                            bool d1 = (dtpAssignBackupDate.Value.Date == DateTime.Now.Date);
                            // A job for today is refused only when the picked time is already
                            // past. With now 14:30 and a pick of 14:10, TotalHours 14.17 < 14.5
                            // and TotalMinutes 850 <= 870, so the message is shown and nothing is
                            // saved.
                            if ((t1 & t2) & (d1))
                            {
                                MessageBox.Show((resources1.GetString("S0003")), resources1.GetString("S0051"));
                                return;
                            }
                            // Minutes are zero-padded but hours are not, so 9:05 is stored as
                            // "9:05" and 14:30 as "14:30".
                            if (tmpAssignBackupDate.Value.TimeOfDay.Minutes < 10)
                            {
                                cTime = tmpAssignBackupDate.Value.TimeOfDay.Hours + ":0" + tmpAssignBackupDate.Value.TimeOfDay.Minutes;


                            }
                            else
                            {
                                cTime = tmpAssignBackupDate.Value.TimeOfDay.Hours + ":" + tmpAssignBackupDate.Value.TimeOfDay.Minutes;
                            }

                            // ToShortDateString follows the current culture, so the stored date
                            // text takes the format of the culture the app is running under.
                            cDate = dtpAssignBackupDate.Value.ToShortDateString();
                            cBackupType = "Date";
                        }
                        else if (radAssignBackupDay.Checked == true)
                        {
                            cBackupType = "Day";
                            // Day scheduling needs an interval in cmbday. An empty box stops here
                            // before any time is computed.
                            if (cmbday.Text == "")
                            {
                                MessageBox.Show((resources1.GetString("S0004")), resources1.GetString("S0051"));
                                return;
                            }
                            if (tmpAssignBackupDay.Value.TimeOfDay.Minutes < 10)
                            {
                                cTime = tmpAssignBackupDay.Value.TimeOfDay.Hours + ":0" + tmpAssignBackupDay.Value.TimeOfDay.Minutes;


                            }
                            else
                            {

                                cTime = tmpAssignBackupDay.Value.TimeOfDay.Hours + ":" + tmpAssignBackupDay.Value.TimeOfDay.Minutes;
                            }
                            //Future time check
                            if (tmpAssignBackupDay.Value.TimeOfDay <= DateTime.Now.TimeOfDay)
                            {

                                // A time already passed today pushes the first run to today plus
                                // the interval. With now 10:00, a pick of 08:00 and an interval of
                                // 3, cDate becomes three days from today. A later time keeps
                                // today.
                                bool h = (tmpAssignBackupDay.Value.TimeOfDay.TotalHours < DateTime.Now.TimeOfDay.TotalHours);
                                bool n = (tmpAssignBackupDay.Value.TimeOfDay.TotalMinutes <= DateTime.Now.TimeOfDay.TotalMinutes);
                                if ((h & n))
                                {

                                    // cmbday.Text must parse as an integer. Otherwise
                                    // Convert.ToInt32 throws, and the outer catch logs it and
                                    // tells the user that the job was not added.
                                    cDate = DateTime.Now.Date.AddDays(Convert.ToInt32(cmbday.Text)).ToShortDateString();
                                }
                                else
                                {
                                    cDate = DateTime.Now.Date.ToShortDateString(); 
                                }
                            }


                            else
                            {
                                cDate = DateTime.Now.Date.ToShortDateString();
                            }

                        }
                    }
                    else if (radmanual.Checked == true)
                    {
                        // Manual jobs leave cDate and cTime empty. If neither mode radio is
                        // checked, cBackupType also stays empty.
                        cBackupType = "Manual";
                    }
                    //folder Size
                    BackupDll.utils utils = new BackupDll.utils();
                    
                    // The source size comes from utils.DirSize over the whole folder and is
                    // compared with the free space on the destination's root drive, not the
                    // destination folder itself.
                    DirectoryInfo di = new DirectoryInfo(s_Source);
                    lcal = (utils.DirSize(di));

                    DirectoryInfo desInfo = new DirectoryInfo(s_Dest);
                    long usedspace = (BackupDll.functions.checkfreespace(desInfo.Root.FullName));
                    // Whichever branch is taken, the user sees the size figures passed through
                    // changeMb and can cancel. A source larger than the free space can still be
                    // saved if the user presses OK.
                    if (lcal > usedspace)
                    {
                        StringBuilder builder = new StringBuilder();
                        builder.AppendLine(resources1.GetString("S0005") + BackupDll.functions.changeMb(lcal));
                        builder.AppendLine(resources1.GetString("S0006") + BackupDll.functions.changeMb(usedspace));
                        builder.AppendLine(resources1.GetString("S0007"));
                        if (MessageBox.Show(builder.ToString(), resources1.GetString("S0051"), MessageBoxButtons.OKCancel) == DialogResult.Cancel)
                        {
                            return;

                        }
                    }
                    else
                    {
                        StringBuilder builder = new StringBuilder();
                        builder.AppendLine(resources1.GetString("S0005") + BackupDll.functions.changeMb(lcal));
                        builder.AppendLine(resources1.GetString("S0006") + BackupDll.functions.changeMb(usedspace));
                        builder.AppendLine(resources1.GetString("S0007"));

                        if (MessageBox.Show(builder.ToString(), resources1.GetString("S0051"), MessageBoxButtons.OKCancel) == DialogResult.Cancel)
                        {

                            return;
                        }
                    }
                    //checking drive format
                    string DriveFormat = "";
                    // Format is checked on the drive roots. A source drive reported as RAW (no
                    // recognised file system) stops the save.
                    DriveFormat = BackupDll.functions.checkdriveFormat(di.Root.FullName);
                    if (DriveFormat == "RAW")
                    {
                        MessageBox.Show((resources1.GetString("S0008")), resources1.GetString("S0051"));
                        return;

                    }
                    // The same RAW check is applied to the destination drive, with its own
                    // message.
                    DriveFormat = BackupDll.functions.checkdriveFormat(desInfo.Root.FullName);
                    if (DriveFormat == "RAW")
                    {
                        MessageBox.Show((resources1.GetString("S0009")), resources1.GetString("S0051"));
                        return;

                    }

                    // cmbday.Text is passed for every type, so Date and Manual rows also store
                    // whatever the day box currently holds.
                    bresult = globals.db.AddIntoBackuptable(TxtBackSource.Text, TxtBackDest.Text, cmbday.Text, cDate, cTime, cBackupType);
                    if (bresult)
                    {
                        MessageBox.Show((resources1.GetString("S0010")), resources1.GetString("S0051"));
                        // The grid is reloaded from the table before the inputs are cleared, so a
                        // new row appears at once.
                        bindBackupList();
                        TxtBackSource.Text = "";
                        TxtBackDest.Text = "";
                    }
                    else
                    {
                        MessageBox.Show((resources1.GetString("S0011")), resources1.GetString("S0051"));

                    }
                }
                else
                {
                    // Reached when either path box is empty.
                    MessageBox.Show((resources1.GetString("S0001")), resources1.GetString("S0051"), MessageBoxButtons.OK);
                }
            }
            catch (Exception ex)
            {
                // Failures in this handler, including parse, IO and database errors, are logged,
                // and the user is told that the job was not added.
                logger.ErrorException("CmdbackupAdd_Click", ex);
                MessageBox.Show((resources1.GetString("S0011")), resources1.GetString("S0051"));
            }
        }

        /// <summary>
        /// Both radio handlers run the same test, so whichever fires after a change leaves
        /// grpBackup1 enabled only for advance scheduling.
        /// </summary>
        private void radAdvance_CheckedChanged(object sender, EventArgs e)
        {
            if (radAdvance.Checked == true)
            {
                grpBackup1.Enabled = true;
            }
            else if (radmanual.Checked == true)
            {
                grpBackup1.Enabled = false;
            }
        }
        private void radmanual_CheckedChanged(object sender, EventArgs e)
        {
            if (radAdvance.Checked == true)
            {
                grpBackup1.Enabled = true;
            }
            else if (radmanual.Checked == true)
            {
                grpBackup1.Enabled = false;
            }
        }
        /// <summary>
        /// Deletes only the first selected row. With no selection the click does nothing.
        /// </summary>
        private void CmdbackupDelete_Click(object sender, EventArgs e)
        {
            try
            {
                if (dtgBackup.SelectedRows.Count > 0)
                {

                    // The row ID is read from column 7 of dtgBackup, so that column order must
                    // match what bindBackupList fills.
                    int iD = Convert.ToInt32(dtgBackup.SelectedRows[0].Cells[7].Value);
                    bool bResult = globals.db.DeleteFrombackuptable(iD);
                    if (bResult == true)
                    {
                        
                        bindBackupList();
                        MessageBox.Show((resources1.GetString("S0012")), resources1.GetString("S0051"));
                    }
                    else
                    {

                        MessageBox.Show((resources1.GetString("S0011")), resources1.GetString("S0051"));
                    }
                }
            }

            catch (Exception ex)
            {
                logger.ErrorException("CmdbackupDelete_Click", ex);
            }
        }
        /// <summary>
        /// Mirrors the backup radios: the scheduling group grphotSync1 is enabled only when the
        /// auto-schedule option is checked.
        /// </summary>
        private void radHotSyncAutoSchedule_CheckedChanged(object sender, EventArgs e)
        {
            if (radHotSyncAutoSchedule.Checked == true)
            {
                grphotSync1.Enabled = true;
            }
            else if (radHotSyncmanulSchedule.Checked == true)
            {
                grphotSync1.Enabled = false;
            }
        }
        private void radHotSyncmanulSchedule_CheckedChanged(object sender, EventArgs e)
        {
            if (radHotSyncAutoSchedule.Checked == true)
            {
                grphotSync1.Enabled = true;
            }
            else if (radHotSyncmanulSchedule.Checked == true)
            {
                grphotSync1.Enabled = false;
            }
        }
        /// <summary>
        /// Builds and saves a sync job with the same date and time rules as the backup add, plus a
        /// sync direction. This path does no free-space or drive-format check.
        /// </summary>
        private void btnhotSyncAdd_Click(object sender, EventArgs e)
        {



            bool bresult;
            string cBackupType, cTime, cDate, cSyncType;

            try
            {
                cBackupType = "";
                cTime = "";
                cDate = "";
                cSyncType = "";

                // Both the source and destination text must be non-empty before anything is
                // checked or saved.
                if (!(string.IsNullOrEmpty(txtHostSyncsource.Text) | string.IsNullOrEmpty(txtHostSyncDest.Text)))
                {

                    if (radHotSyncAutoSchedule.Checked == true)
                    {
                        //conditions for schedule backup by date
                        if (radHostSyncbackupDate.Checked == true)
                        {
                            //check for date if date exceeds the current date 
                            if (dtphotSyncbackupdate.Value.Date < DateTime.Now.Date)
                            {
                                MessageBox.Show((resources1.GetString("S0002")), resources1.GetString("S0051"), MessageBoxButtons.OK);
                                return;
                            }
                            //  check the time exceed the current time
                            bool h = (tmphotSynctime1.Value.TimeOfDay.TotalHours < DateTime.Now.TimeOfDay.TotalHours);
                            bool n = (tmphotSynctime1.Value.TimeOfDay.TotalMinutes <= DateTime.Now.TimeOfDay.TotalMinutes);
                            bool d = (dtphotSyncbackupdate.Value.Date == DateTime.Now.Date);
                            // As for backups, only a time already past on today's date is refused.
                            // A past time on a future date is accepted.
                            if ((h & n) & (d))
                            {
                                MessageBox.Show((resources1.GetString("S0003")), resources1.GetString("S0051"), MessageBoxButtons.OK);
                                return;
                            }
                            // Same H:MM formatting as backup jobs, so both tables store times in
                            // one shape.
                            if (tmphotSynctime1.Value.TimeOfDay.Minutes < 10)
                            {
                                cTime = tmphotSynctime1.Value.TimeOfDay.Hours + ":0" + tmphotSynctime1.Value.TimeOfDay.Minutes;


                            }
                            else
                            {
                                cTime = tmphotSynctime1.Value.TimeOfDay.Hours + ":" + tmphotSynctime1.Value.TimeOfDay.Minutes;
                            }

                            cDate = dtphotSyncbackupdate.Value.ToShortDateString();
                            cBackupType = "Date";
                        }
                        else if (radHostSyncbackupDay.Checked == true)
                        {

                            //conditions to schedule backup by day
                            //condition if day is not set


                            cBackupType = "Day";
                            // An empty interval box stops a day-based sync job before the time is
                            // formatted.
                            if (cmbHotSync.Text == "")
                            {
                                MessageBox.Show((resources1.GetString("S0004")), resources1.GetString("S0051"), MessageBoxButtons.OK);
                                return;
                            }

                            if (tmphotSynctime2.Value.TimeOfDay.Minutes < 10)
                            {
                                cTime = tmphotSynctime2.Value.TimeOfDay.Hours + ":0" + tmphotSynctime2.Value.TimeOfDay.Minutes;


                            }
                            else
                            {
                                cTime = tmphotSynctime2.Value.TimeOfDay.Hours + ":" + tmphotSynctime2.Value.TimeOfDay.Minutes;
                            }
                            //check the date if the time is exccedded the current time
                            if (tmphotSynctime2.Value.TimeOfDay <= DateTime.Now.TimeOfDay)
                            {

                                // With now 18:00, a pick of 17:45 and interval 2, both flags are
                                // true and the first run date becomes today plus 2.
                                bool h = (tmphotSynctime2.Value.TimeOfDay.TotalHours < DateTime.Now.TimeOfDay.TotalHours);
                                bool n = (tmphotSynctime2.Value.TimeOfDay.TotalMinutes <= DateTime.Now.TimeOfDay.TotalMinutes);
                                if ((h & n))
                                {

                                    // Non-numeric text in cmbHotSync makes Convert.ToInt32 throw,
                                    // which the outer catch logs.
                                    cDate = DateTime.Now.Date.AddDays(Convert.ToInt32(cmbHotSync.Text)).ToShortDateString();
                                }
                                else
                                {
                                    cDate = DateTime.Now.Date.ToShortDateString();
                                }
                            }


                            else
                            {
                                cDate = DateTime.Now.Date.ToShortDateString();
                            }


                        }
                    }
                    else if (radHotSyncmanulSchedule.Checked == true)
                    {
                        cBackupType = "Manual";
                    }
                    // The two direction radios are tested separately. If neither is checked,
                    // cSyncType is saved as an empty string.
                    if (radSourcetoDest.Checked == true)
                    {
                        cSyncType = "UniDirection";
                    }
                    if (radbiletral.Checked == true)
                    {
                        cSyncType = "Bilateral";
                    }
                    // cmbHotSync.Text is stored for every schedule type, as with backup jobs.
                    bresult = globals.db.AddIntohottable(txtHostSyncsource.Text, txtHostSyncDest.Text, cmbHotSync.Text, cDate, cTime, cBackupType, cSyncType);
                    if (bresult)
                    {
                        MessageBox.Show((resources1.GetString("S0010")), resources1.GetString("S0051"), MessageBoxButtons.OK);
                        // Refreshes dtgHotSync from the table before clearing the inputs.
                        bindhotsyncList();
                        txtHostSyncsource.Text = "";
                        txtHostSyncDest.Text = "";
                    }
                    else
                    {
                        MessageBox.Show((resources1.GetString("S0011")), resources1.GetString("S0051"), MessageBoxButtons.OK);

                    }
                }

                else
                {
                    MessageBox.Show((resources1.GetString("S0001")), resources1.GetString("S0051"), MessageBoxButtons.OK);
                }
            }
            catch (Exception ex)
            {
                logger.ErrorException("btnhotSyncAdd_Click", ex);
                MessageBox.Show((resources1.GetString("S0011")), resources1.GetString("S0051"), MessageBoxButtons.OK);
            }
        }

        /// <summary>
        /// Deletes the first selected sync row by its ID. With no selection, nothing happens.
        /// </summary>
        private void btnSyncDelete_Click(object sender, EventArgs e)
        {
            try
            {
                int iD;
                bool bResult;
                if (dtgHotSync.SelectedRows.Count > 0)
                {

                    // The ID lives in column 8 of dtgHotSync. A null cell makes ToString throw,
                    // which is caught and logged.
                    iD = Convert.ToInt32(dtgHotSync.SelectedRows[0].Cells[8].Value.ToString());


                    bResult = globals.db.DeleteFromHotSynctable(iD);
                    if (bResult == true)
                    {
                        bindhotsyncList();
                        MessageBox.Show((resources1.GetString("S0012")), resources1.GetString("S0051"), MessageBoxButtons.OK);
                    }
                    else
                    {
                        MessageBox.Show((resources1.GetString("S0011")), resources1.GetString("S0051"), MessageBoxButtons.OK);
                    }
                }
            }
            catch (Exception ex)
            {
                logger.ErrorException("btnSyncDelete_Click", ex);
            }
        }

        /// <summary>
        /// Saves the auto-shutdown choice and reloads it through GetAutoShutSetting. Only the two
        /// options tested below are handled, so with neither checked the click does nothing.
        /// </summary>
        private void btnAutoShutConfirm_Click(object sender, EventArgs e)
        {
            bool b_result; //To check for added record.

            // Disabling stores "DISABLE" with zero hours and minutes, and the tick handler ignores
            // any type other than "HOURS".
            if (radAutoShut3.Checked == true)
            {
                try
                {
                    b_result = globals.db.AddIntoAutoShuttable("DISABLE","0","0" );
                    if (b_result)
                    {
                        MessageBox.Show((resources1.GetString("S00101")), resources1.GetString("S0051"), MessageBoxButtons.OK);
                        // The in-memory fields are updated only after a successful save, so a
                        // failed save keeps the timer on its old setting.
                        autoshut_type = "DISABLE";
                        autoshut_hour = "0";
                        autoshut_min = "0";
                        GetAutoShutSetting();


                    }
                    else
                    {
                        MessageBox.Show((resources1.GetString("S0011")), resources1.GetString("S0051"), MessageBoxButtons.OK);

                    }
                }
                catch(Exception ex)
                {
                    logger.ErrorException("btnAutoShutConfirm_Click", ex);
                }

            }
            else if (radAutoShut2.Checked == true)
            {

                try
                {
                    b_result = globals.db.AddIntoAutoShuttable("HOURS", cmbAutoShutHour.Text, cmbAutoMin.Text);
                    if (b_result)
                    {
                        MessageBox.Show((resources1.GetString("S00101")), resources1.GetString("S0051"), MessageBoxButtons.OK);
                        // As for disabling, the fields change only after a successful save, so a
                        // failed save keeps the timer on its old setting and count.
                        autoshut_hour = cmbAutoShutHour.Text;
                        autoshut_min = cmbAutoMin.Text;
                        autoshut_type = "HOURS";
                        // Resetting the counter restarts the countdown from the moment of
                        // confirmation instead of from program start.
                        timestart = 0;                  //Resetting Timer
                        GetAutoShutSetting();


                    }
                    else
                    {
                        MessageBox.Show((resources1.GetString("S0011")), resources1.GetString("S0051"), MessageBoxButtons.OK);

                    }
                }
                catch(Exception ex)
                {
                    logger.ErrorException("btnAutoShutConfirm_Click", ex);
                }
            }




        }
        #endregion
        #region Language_Change
        /// <summary>
        /// Saves the chosen language, maps it to a culture name and an image suffix, switches the
        /// UI culture, then rebuilds the resource-driven parts of the form.
        /// </summary>
        private void btnLangConfirm_Click(object sender, EventArgs e)
        {
            try
            {

                if (!string.IsNullOrEmpty(cmblangg.Text))
                {
                    string langtext = null;
                    // The index order must match the order in which the combo items are re-added
                    // below. Any other index, such as -1 for typed text, falls back to ENGLISH.
                    if (cmblangg.SelectedIndex == 0)
                        langtext = "ENGLISH";
                    else if (cmblangg.SelectedIndex == 1)
                        langtext = "CHINESE";
                    else if (cmblangg.SelectedIndex == 2)
                        langtext = "GERMAN";
                    else if (cmblangg.SelectedIndex == 3)
                        langtext = "JAPANESE";
                    else if (cmblangg.SelectedIndex == 4)
                        langtext = "SPANISH";
                    else if (cmblangg.SelectedIndex == 5)
                        langtext = "FRENCH";
                    else
                        langtext = "ENGLISH";
                    // The language name is saved first. The culture is switched only when the save
                    // succeeds.
                    bool b_result = globals.db.AddIntolangtable(langtext);
                    if (b_result)
                    {
                        string Oldcul;
                        Oldcul = globals.cul;
                        // globals.cul is the full culture name for CultureManager, and
                        // globals.lang is the short suffix the hover handlers append to image
                        // keys, for example "de-DE" and "de" for German.
                        if (langtext == "GERMAN")
                        {
                            globals.cul = "de-DE";
                            globals.lang = "de";
                            CultureManager.ApplicationUICulture = new CultureInfo(globals.cul);
                        }
                        else if (langtext == "ENGLISH")
                        {
                            globals.cul = "en";
                            globals.lang = "en";
                            CultureManager.ApplicationUICulture = new CultureInfo(globals.cul);

                        }
                        else if (langtext == "CHINESE")
                        {
                            globals.cul = "zh-CHS";
                            globals.lang = "zh";
                            CultureManager.ApplicationUICulture = new CultureInfo(globals.cul);
                        }
                        else if (langtext == "JAPANESE")
                        {
                            globals.cul = "ja-JP";
                            globals.lang = "ja";
                            CultureManager.ApplicationUICulture = new CultureInfo(globals.cul);
                        }
                        else if (langtext == "SPANISH")
                        {
                            globals.cul = "es";
                            globals.lang = "es";
                            CultureManager.ApplicationUICulture = new CultureInfo(globals.cul);
                        }
                        else if (langtext == "FRENCH")
                        {
                            globals.cul = "fr-FR";
                            globals.lang = "fr";
                            CultureManager.ApplicationUICulture = new CultureInfo(globals.cul);
                        }
                        else
                        {
                            globals.cul = "en";
                            globals.lang = "en";
                            CultureManager.ApplicationUICulture = new CultureInfo(globals.cul);
                        }
                        // Choosing the language already in use returns here, so the resources and
                        // combo box are not rebuilt.
                        if (Oldcul == globals.cul)
                        {
                            return;
                        }

                    }

                    // Reached after a real culture change and also when the save returned false. A
                    // fresh manager is built so the following lookups read the resources again.
                    resources1 = new System.ComponentModel.ComponentResourceManager(typeof(Form1));



                    // The items are cleared and re-added in the fixed English, Chinese, German,
                    // Japanese, Spanish, French order that the SelectedIndex mapping above relies
                    // on.
                    this.cmblangg.Items.Clear();

                    this.cmblangg.Items.Add(resources1.GetString("cmblangg.Items"));//"English";
                    this.cmblangg.Items.Add(resources1.GetString("cmblangg.Items1"));//"Chinese";
                    this.cmblangg.Items.Add(resources1.GetString("cmblangg.Items2"));//"German";
                    this.cmblangg.Items.Add(resources1.GetString("cmblangg.Items3"));//"Japanese";
                    this.cmblangg.Items.Add(resources1.GetString("cmblangg.Items4"));//"Spanish";
                    this.cmblangg.Items.Add(resources1.GetString("cmblangg.Items5"));//"French";



                    // Reselects the entry for the current culture after the item list was rebuilt,
                    // then reloads the help file.
                    SetlangCombobox(globals.cul);
                    LoadhelpFile();
                }
                else
                {
                    // Shown when no language is chosen in the combo box.
                    MessageBox.Show((resources1.GetString("S0013")), resources1.GetString("S0051"), MessageBoxButtons.OK);
                }
            }
            catch (Exception ex)
            {
                logger.ErrorException("btnLangConfirm_Click", ex);
            }
        }
        #endregion

        #region  Autoshut_Down_Method
        /// <summary>
        /// timestart counts ticks since the last reset. Shutdown is compared against it only while
        /// the saved type is "HOURS".
        /// </summary>
        private void tmrAutoshut_Tick(object sender, EventArgs e)           //Called for every 1 min
        {

            // Counting goes on under any setting, but the confirm handler resets it to 0 when an
            // hours setting is saved.
            timestart += 1;

            if (autoshut_type == "HOURS")
            {

                // The delay in ticks is hours × 60 + minutes. With hour "2" and minute "30",
                // shutdown is called on tick 150.
                if (timestart >= (Convert.ToInt32(autoshut_hour) * 60) + Convert.ToInt32(autoshut_min))
                {

                    shutdownSystem();
                }
            }
        }
        /// <summary>
        /// Warns the user with a modal dialog, then asks Windows through WMI to shut down.
        /// </summary>
        private void shutdownSystem()
        {
            try
            {
                // The timer is stopped first so further ticks cannot call this again while the
                // dialog is open or the shutdown is in progress.
                this.tmrAutoshut.Enabled = false;
                myMessagebox myMessagebox = new myMessagebox((resources1.GetString("S0014")), resources1.GetString("S0051"));
                myMessagebox.ShowDialog();
                // The shutdown is done through the WMI class Win32_OperatingSystem and its
                // Win32Shutdown method.
                ManagementClass sysOS = new ManagementClass("Win32_OperatingSystem");
                sysOS.Get();
                // EnablePrivileges lets the WMI call use the shutdown privilege of the current
                // user. Without it, Win32Shutdown is normally denied.
                sysOS.Scope.Options.EnablePrivileges = true;
                ManagementBaseObject mboShutdownParams = sysOS.GetMethodParameters("Win32Shutdown");
                mboShutdownParams["Flags"] = "1";
                mboShutdownParams["Reserved"] = "0";
                // Win32Shutdown is invoked on every instance the class returns. Errors from any
                // step are caught and logged.
                foreach (ManagementObject manObj in sysOS.GetInstances())
                {
                    manObj.InvokeMethod("Win32Shutdown", mboShutdownParams, null);

                }
            }
            catch (Exception ex)
            {

                logger.ErrorException("shutdownSystem", ex);
            }
        }
        #endregion
    }
}
