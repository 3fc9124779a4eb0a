/*
 * Drives the backup screen end to end through App. Each test starts a fresh window on its own
 * database, fills the screen's controls, calls its click handlers, and checks the messages shown,
 * the rows of dtgBackup and the files copied. Copying runs off the window's thread, so those tests
 * pump messages with App.WaitFor until the grid shows the outcome. Scheduled jobs go straight into
 * the database through globals.db, and bindBackupList then reloads the grid before the timer
 * handler is called.
 */
using System;
using System.IO;
using System.Linq;
using System.Windows.Forms;
using MeldaVex._0;
using Xunit;

public class BackupTests
{
    /// <summary>Fills the backup screen and presses Add; returns the messages shown.</summary>
    static System.Collections.Generic.List<string> Add(App app, string source, string dest, string mode, DateTime? when = null)
    {
        // Manual and scheduled share one radio pair, where radAdvance is the scheduled choice. For
        // scheduled jobs, Date or Day then picks the schedule kind and its pickers.
        app.Get<TextBox>("TxtBackSource").Text = source;
        app.Get<TextBox>("TxtBackDest").Text = dest;
        app.Get<RadioButton>(mode == "Manual" ? "radmanual" : "radAdvance").Checked = true;
        if (mode == "Date")
        {
            app.Get<RadioButton>("radAssignBackupDate").Checked = true;
            // The date and the time come from separate pickers. Both get the same value, so the
            // stored time is that of when.
            app.Get<DateTimePicker>("dtpAssignBackupDate").Value = when.Value;
            app.Get<DateTimePicker>("tmpAssignBackupDate").Value = when.Value;
        }
        else if (mode == "Day")
        {
            app.Get<RadioButton>("radAssignBackupDay").Checked = true;
            // A Day job takes only a time here. Its day count comes from cmbday, which the caller
            // sets beforehand.
            app.Get<DateTimePicker>("tmpAssignBackupDay").Value = when.Value;
        }
        return app.Click("CmdbackupAdd_Click");
    }

    [Fact]
    public void AddingAManualJobShowsTheSizeSummaryAndListsThePendingJob()
    {
        using (App app = new App())
        {
            string source = app.Folder("src", "a.txt");
            var shown = Add(app, source, app.Folder("dst"), "Manual");
            // Two messages appear, the size summary of the source first and then S0010. The single
            // a.txt holds five bytes, which shows as 0.00 MB.
            Assert.Equal(2, shown.Count);
            Assert.StartsWith(app.Text("S0005") + "0.00 MB", shown[0]);
            Assert.Equal(app.Text("S0010"), shown[1]);
            // A manual job has no date or time, so those cells stay empty. app.Folder returns the
            // same path on every call, so it can be compared here.
            Assert.Equal(new[] { source, app.Folder("dst"), "Pending", "", "", "1", "Manual", "1" }, app.Row("dtgBackup", 0));
        }
    }

    [Fact]
    public void AddingJobsByDateAndByDaysStoresTheirSchedule()
    {
        using (App app = new App())
        {
            DateTime tomorrow = DateTime.Now.AddDays(1);
            Add(app, app.Folder("src"), app.Folder("dst"), "Date", tomorrow);
            app.Get<ComboBox>("cmbday").SelectedIndex = 2;
            DateTime earlier = DateTime.Today;
            Add(app, app.Folder("src"), app.Folder("dst"), "Day", earlier);
            // cmbday index 2 stores a count of 3, and a Day job's first date is today plus that
            // count. Its time picker was set to midnight, so the time reads 0:00. App.Time drops
            // the hour's leading zero, as in 9:05 or 14:30.
            Assert.Equal(new[] { "Pending", tomorrow.ToShortDateString(), App.Time(tomorrow), "1", "Date" }, app.Row("dtgBackup", 0).Skip(2).Take(5));
            Assert.Equal(new[] { "Pending", DateTime.Today.AddDays(3).ToShortDateString(), "0:00", "3", "Day" }, app.Row("dtgBackup", 1).Skip(2).Take(5));
        }
    }

    [Fact]
    public void AddRefusesMissingFoldersPastDatesPastTimesAndNoDayCount()
    {
        using (App app = new App())
        {
            Assert.Equal(new[] { app.Text("S0001") }, Add(app, "", app.Folder("dst"), "Manual"));
            // Each refusal shows only its own message: an empty source gives S0001, and a date
            // before today gives S0002.
            Assert.Equal(new[] { app.Text("S0002") }, Add(app, app.Folder("src"), app.Folder("dst"), "Date", DateTime.Now.AddDays(-1)));
            // Today at 0:00 is a past time on the current date, which gives S0003 rather than
            // S0002.
            Assert.Equal(new[] { app.Text("S0003") }, Add(app, app.Folder("src"), app.Folder("dst"), "Date", DateTime.Today));
            app.Get<ComboBox>("cmbday").SelectedIndex = -1;
            Assert.Equal(new[] { app.Text("S0004") }, Add(app, app.Folder("src"), app.Folder("dst"), "Day", DateTime.Now));
            // Cancel answers the size summary, so that is the only message and no job is stored.
            // The empty grid also shows that none of the refused jobs got in.
            app.Answer = DialogResult.Cancel;
            Assert.Single(Add(app, app.Folder("src"), app.Folder("dst"), "Manual"));
            Assert.Equal(0, app.Get<DataGridView>("dtgBackup").Rows.Count);
        }
    }

    [Fact]
    public void DeleteRemovesTheSelectedJob()
    {
        using (App app = new App())
        {
            Add(app, app.Folder("src"), app.Folder("dst"), "Manual");
            Add(app, app.Folder("other"), app.Folder("dst"), "Manual");
            app.Select("dtgBackup", 0);
            // Deleting the selected first row shows only S0012, and the other job moves up to row
            // 0.
            Assert.Equal(new[] { app.Text("S0012") }, app.Click("CmdbackupDelete_Click"));
            Assert.Equal(app.Folder("other"), app.Row("dtgBackup", 0)[0]);
            Assert.Equal(1, app.Get<DataGridView>("dtgBackup").Rows.Count);
        }
    }

    [Fact]
    public void RunningAManualJobCopiesTheSourceUnderItsNameAndRemovesTheJob()
    {
        using (App app = new App())
        {
            string source = app.Folder("photos", "a.txt");
            app.Folder(Path.Combine("photos", "sub"), "b.txt");
            Add(app, source, app.Folder("dst"), "Manual");
            app.Select("dtgBackup", 0);
            app.Click("CmdBack_Click");
            // A manual job leaves the grid once it has run, which is the signal the copy finished.
            Assert.True(App.WaitFor(() => app.Get<DataGridView>("dtgBackup").Rows.Count == 0));
            // The copy lands under the source folder's own name inside the destination, with its
            // subfolders kept.
            Assert.Equal("a.txt", File.ReadAllText(Path.Combine(app.Dir, "dst", "photos", "a.txt")));
            Assert.Equal("b.txt", File.ReadAllText(Path.Combine(app.Dir, "dst", "photos", "sub", "b.txt")));
        }
    }

    [Fact]
    public void RunningAManualJobWhoseSourceIsGoneMarksItFailed()
    {
        using (App app = new App())
        {
            string source = app.Folder("gone");
            Add(app, source, app.Folder("dst"), "Manual");
            // Removing the folder after the add leaves the run with no source to copy.
            Directory.Delete(Path.Combine(app.Dir, "gone"));
            app.Select("dtgBackup", 0);
            app.Click("CmdBack_Click");
            Assert.True(App.WaitFor(() => app.Row("dtgBackup", 0)[2] == "Failed"));
            // The outcome also goes to the tray icon's balloon, as S0031 followed by the reason.
            Assert.Equal(app.Text("S0031") + "Source Not Found", app.Get<NotifyIcon>("NotifyIcon1").BalloonTipText);
        }
    }

    [Fact]
    public void TheTimerRunsAJobDueThisMinute()
    {
        using (App app = new App())
        {
            // The job's minute must still be the current one when the timer ticks below.
            while (DateTime.Now.Second > 50)
            {
                System.Threading.Thread.Sleep(500);
            }
            DateTime now = DateTime.Now;
            DateTime missed = now.AddMinutes(-2);
            // A folder picked with the browse button comes with slashes under Mono.
            globals.db.AddIntoBackuptable(app.Folder("dated", "d.txt").Replace('\\', '/'), app.Folder("dst"), "", now.ToShortDateString(), App.Time(now), "Date");
            // This Day job has a count of 2, so after it runs its date moves to today plus two, as
            // checked below.
            globals.db.AddIntoBackuptable(app.Folder("daily", "e.txt"), app.Folder("dst"), "2", now.ToShortDateString(), App.Time(now), "Day");
            app.Folder("single", "f.txt");
            // A single file as the source is copied straight into the destination as dst/f.txt,
            // not under a folder of its own.
            globals.db.AddIntoBackuptable(Path.Combine(app.Dir, "single", "f.txt"), app.Folder("dst"), "", now.ToShortDateString(), App.Time(now), "Date");
            // The tick before this one came three minutes ago, so the minute of this job passed without one.
            app.Set("backupTickedTo", now.AddMinutes(-3));
            // This job's minute lies between the faked previous tick and now, so the tick below
            // has to catch it up.
            globals.db.AddIntoBackuptable(app.Folder("late", "l.txt"), app.Folder("dst"), "", missed.ToShortDateString(), App.Time(missed), "Date");
            // Shows the backup screen, then reloads the grid from the database, so the four rows
            // stand in the order they were inserted.
            app.Click("btnBackup_Click");
            app.Call("bindBackupList");
            app.Click("tmrAdvancebackup_Tick");
            // All four jobs, the dated, daily, single-file and missed one, must end Successful.
            // Unlike manual jobs, scheduled jobs stay in the grid.
            Assert.True(App.WaitFor(() => Enumerable.Range(0, 4).All(i => app.Row("dtgBackup", i)[2] == "Successful")));
            Assert.Equal(now.Date.AddDays(2).ToShortDateString(), app.Row("dtgBackup", 1)[3]);
            Assert.True(File.Exists(Path.Combine(app.Dir, "dst", "dated", "d.txt")));
            Assert.True(File.Exists(Path.Combine(app.Dir, "dst", "daily", "e.txt")));
            Assert.Equal("f.txt", File.ReadAllText(Path.Combine(app.Dir, "dst", "f.txt")));
            Assert.True(File.Exists(Path.Combine(app.Dir, "dst", "late", "l.txt")));
        }
    }

    [Fact]
    public void StartMarksAMissedOneOffJobFailedAndMovesAMissedRecurringJobOn()
    {
        // Both tables get a one-off job and a recurring job at 9:00 yesterday, written before
        // Start opens the same database.
        string yesterday = DateTime.Today.AddDays(-1).ToShortDateString();
        using (App app = new App(db =>
        {
            DBHelper helper = Program.OpenDatabase("Data Source=" + db);
            helper.AddIntoBackuptable("\\a", "\\b", "", yesterday, "9:00", "Date");
            helper.AddIntoBackuptable("\\a", "\\b", "4", yesterday, "9:00", "Day");
            helper.AddIntohottable("\\a", "\\b", "", yesterday, "9:00", "Date", "UniDirection");
            helper.AddIntohottable("\\a", "\\b", "5", yesterday, "9:00", "Day", "Bilateral");
        }))
        {
            // A missed Date job is marked Failed and keeps its date.
            Assert.Equal(new[] { "Failed", yesterday }, app.Row("dtgBackup", 0).Skip(2).Take(2));
            // A missed Day job stays Pending, with its next date counted from today: a count of 4
            // gives today plus 4, not yesterday plus 4.
            Assert.Equal(new[] { "Pending", DateTime.Today.AddDays(4).ToShortDateString() }, app.Row("dtgBackup", 1).Skip(2).Take(2));
            // The sync grid has a direction column at index 2, so status and date sit one column
            // later than in dtgBackup.
            Assert.Equal(new[] { "Failed", yesterday }, app.Row("dtgHotSync", 0).Skip(3).Take(2));
            Assert.Equal(new[] { "Pending", DateTime.Today.AddDays(5).ToShortDateString() }, app.Row("dtgHotSync", 1).Skip(3).Take(2));
        }
    }
}
