/*
 * Exercises the hot-sync screen the way the backup tests do. Jobs are added through
 * btnhotSyncAdd_Click, run by hand or by the tnrHotSync_Tick handler, and checked in dtgHotSync
 * and on disk. Folders builds a source and a destination whose files differ by presence and write
 * time. That lets the one-way and both-ways runs be told apart by which copies win.
 */
using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Windows.Forms;
using MeldaVex._0;
using Xunit;

public class SyncTests
{
    /// <summary>Fills the hot-sync screen and presses Add; returns the messages shown.</summary>
    static List<string> Add(App app, string source, string dest, string mode, bool bothWays, DateTime? when = null)
    {
        app.Get<TextBox>("txtHostSyncsource").Text = source;
        app.Get<TextBox>("txtHostSyncDest").Text = dest;
        // Direction and mode each have their own radio pair. The rows checked below show that
        // radbiletral stores Bilateral and radSourcetoDest stores UniDirection.
        app.Get<RadioButton>(bothWays ? "radbiletral" : "radSourcetoDest").Checked = true;
        app.Get<RadioButton>(mode == "Manual" ? "radHotSyncmanulSchedule" : "radHotSyncAutoSchedule").Checked = true;
        if (mode == "Date")
        {
            app.Get<RadioButton>("radHostSyncbackupDate").Checked = true;
            app.Get<DateTimePicker>("dtphotSyncbackupdate").Value = when.Value;
            app.Get<DateTimePicker>("tmphotSynctime1").Value = when.Value;
        }
        else if (mode == "Day")
        {
            app.Get<RadioButton>("radHostSyncbackupDay").Checked = true;
            app.Get<DateTimePicker>("tmphotSynctime2").Value = when.Value;
        }
        return app.Click("btnhotSyncAdd_Click");
    }

    [Fact]
    public void AddingSyncJobsStoresTheirScheduleAndDirection()
    {
        using (App app = new App())
        {
            DateTime tomorrow = DateTime.Now.AddDays(1);
            // Unlike a backup, adding a sync job shows only S0010, with no size summary.
            Assert.Equal(new[] { app.Text("S0010") }, Add(app, app.Folder("a"), app.Folder("b"), "Manual", false));
            Add(app, app.Folder("a"), app.Folder("b"), "Date", true, tomorrow);
            // cmbHotSync index 6 stores a count of 7, so the Day job's first date is today plus 7,
            // at 0:00 from the midnight picker value.
            app.Get<ComboBox>("cmbHotSync").SelectedIndex = 6;
            Add(app, app.Folder("a"), app.Folder("b"), "Day", false, DateTime.Today);
            // The direction sits at index 2, before status, date, time, count and mode.
            Assert.Equal(new[] { app.Folder("a"), app.Folder("b"), "UniDirection", "Pending", "", "", "1", "Manual", "1" }, app.Row("dtgHotSync", 0));
            Assert.Equal(new[] { "Bilateral", "Pending", tomorrow.ToShortDateString(), App.Time(tomorrow), "1", "Date" }, app.Row("dtgHotSync", 1).Skip(2).Take(6));
            Assert.Equal(new[] { "UniDirection", "Pending", DateTime.Today.AddDays(7).ToShortDateString(), "0:00", "7", "Day" }, app.Row("dtgHotSync", 2).Skip(2).Take(6));
        }
    }

    [Fact]
    public void AddRefusesMissingFoldersPastDatesPastTimesAndNoDayCount()
    {
        using (App app = new App())
        {
            // Here the missing folder is the destination, which is refused with the same S0001.
            Assert.Equal(new[] { app.Text("S0001") }, Add(app, app.Folder("a"), "", "Manual", false));
            Assert.Equal(new[] { app.Text("S0002") }, Add(app, app.Folder("a"), app.Folder("b"), "Date", false, DateTime.Now.AddDays(-1)));
            Assert.Equal(new[] { app.Text("S0003") }, Add(app, app.Folder("a"), app.Folder("b"), "Date", false, DateTime.Today));
            app.Get<ComboBox>("cmbHotSync").SelectedIndex = -1;
            Assert.Equal(new[] { app.Text("S0004") }, Add(app, app.Folder("a"), app.Folder("b"), "Day", false, DateTime.Now));
            Assert.Equal(0, app.Get<DataGridView>("dtgHotSync").Rows.Count);
        }
    }

    [Fact]
    public void DeleteRemovesTheSelectedSyncJob()
    {
        using (App app = new App())
        {
            Add(app, app.Folder("a"), app.Folder("b"), "Manual", false);
            Add(app, app.Folder("c"), app.Folder("b"), "Manual", false);
            // Row 1 is the c job, so deleting it leaves the a job alone in row 0.
            app.Select("dtgHotSync", 1);
            Assert.Equal(new[] { app.Text("S0012") }, app.Click("btnSyncDelete_Click"));
            Assert.Equal(app.Folder("a"), app.Row("dtgHotSync", 0)[0]);
            Assert.Equal(1, app.Get<DataGridView>("dtgHotSync").Rows.Count);
        }
    }

    static void Sync(App app, bool bothWays)
    {
        Add(app, app.Folder("a"), app.Folder("b"), "Manual", bothWays);
        app.Select("dtgHotSync", 0);
        app.Click("btnSynchronisation_Click");
        // A manual sync leaves the grid once it has run, and it runs off the window's thread.
        Assert.True(App.WaitFor(() => app.Get<DataGridView>("dtgHotSync").Rows.Count == 0));
    }

    /// <summary>Source a holds new.txt, changed.txt (newer) and sub/deep.txt; destination b holds changed.txt (older) and only.txt.</summary>
    static App Folders()
    {
        // Source a's changed.txt is written now, while destination b's copy is set an hour back,
        // so a's copy is the newer one by default. The caller disposes the returned App.
        App app = new App();
        app.Folder("a", "new.txt", "changed.txt");
        app.Folder(Path.Combine("a", "sub"), "deep.txt");
        app.Folder("b", "only.txt");
        File.WriteAllText(Path.Combine(app.Dir, "b", "changed.txt"), "old");
        File.SetLastWriteTimeUtc(Path.Combine(app.Dir, "b", "changed.txt"), DateTime.UtcNow.AddHours(-1));
        return app;
    }

    [Fact]
    public void OneWaySyncCopiesNewAndChangedFilesToTheDestination()
    {
        using (App app = Folders())
        {
            Sync(app, false);
            string b = Path.Combine(app.Dir, "b");
            Assert.Equal("new.txt", File.ReadAllText(Path.Combine(b, "new.txt")));
            Assert.Equal("changed.txt", File.ReadAllText(Path.Combine(b, "changed.txt")));
            Assert.Equal("deep.txt", File.ReadAllText(Path.Combine(b, "sub", "deep.txt")));
            // One-way sync copies nothing back, so only.txt stays in b alone.
            Assert.False(File.Exists(Path.Combine(app.Dir, "a", "only.txt")));
        }
    }

    [Fact]
    public void BothWaysSyncAlsoBringsNewerAndDestinationOnlyFilesBack()
    {
        using (App app = Folders())
        {
            // Setting a's changed.txt two hours back makes b's copy, at one hour back, the newer
            // one, so the both-ways run must bring "old" into a.
            File.SetLastWriteTimeUtc(Path.Combine(app.Dir, "a", "changed.txt"), DateTime.UtcNow.AddHours(-2));
            app.Folder(Path.Combine("b", "extra"), "x.txt");
            Sync(app, true);
            string a = Path.Combine(app.Dir, "a");
            // Files new in the source still go to the destination.
            Assert.Equal("new.txt", File.ReadAllText(Path.Combine(app.Dir, "b", "new.txt")));
            Assert.Equal("old", File.ReadAllText(Path.Combine(a, "changed.txt")));
            Assert.Equal("only.txt", File.ReadAllText(Path.Combine(a, "only.txt")));
            // Files and subfolders found only in the destination come back to the source.
            Assert.Equal("x.txt", File.ReadAllText(Path.Combine(a, "extra", "x.txt")));
        }
    }

    [Fact]
    public void TheTimerRunsASyncDueThisMinute()
    {
        using (App app = new App())
        {
            // The job's minute must still be the current one when the timer ticks below.
            while (DateTime.Now.Second > 50)
            {
                System.Threading.Thread.Sleep(500);
            }
            DateTime now = DateTime.Now;
            // One Date job one way and one Day job both ways with a count of 3, both due this
            // minute.
            globals.db.AddIntohottable(app.Folder("a", "a.txt"), app.Folder("b"), "", now.ToShortDateString(), App.Time(now), "Date", "UniDirection");
            globals.db.AddIntohottable(app.Folder("c", "c.txt"), app.Folder("d"), "3", now.ToShortDateString(), App.Time(now), "Day", "Bilateral");
            // The tick before this one came three minutes ago, so the minute of this job passed without one.
            app.Set("hotSyncTickedTo", now.AddMinutes(-3));
            DateTime missed = now.AddMinutes(-2);
            // This job fell due two minutes ago, between the faked previous tick and now, so the
            // tick must still run it.
            globals.db.AddIntohottable(app.Folder("e", "e.txt"), app.Folder("f"), "", missed.ToShortDateString(), App.Time(missed), "Date", "UniDirection");
            // Reloads the grid from the database so the rows stand in insertion order for the
            // checks below.
            app.Call("bindhotsyncList");
            app.Click("tnrHotSync_Tick");
            Assert.True(App.WaitFor(() => Enumerable.Range(0, 3).All(i => app.Row("dtgHotSync", i)[3] == "Successful")));
            // The Day job's next date moves to today plus its count of 3.
            Assert.Equal(now.Date.AddDays(3).ToShortDateString(), app.Row("dtgHotSync", 1)[4]);
            Assert.True(File.Exists(Path.Combine(app.Dir, "b", "a.txt")));
            Assert.True(File.Exists(Path.Combine(app.Dir, "d", "c.txt")));
            Assert.True(File.Exists(Path.Combine(app.Dir, "f", "e.txt")));
        }
    }
}
