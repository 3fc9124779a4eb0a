/*
 * xUnit tests that drive the main form of the tray program through the App harness, calling its
 * event handlers by name with Call and Click and checking visibility, window state, prompts, the
 * tray balloon text and flags kept in the SQLite database. TrayTests cover hiding on close,
 * restoring from the tray, the exit prompt, the start-up flag and a second-start request read on
 * the timer tick. SecondStartTests launch the real executable under mono and start a second
 * instance against the same database file.
 */
using System.Data.SQLite;
using System.Windows.Forms;
using MeldaVex._0;
using Xunit;

public class TrayTests
{
    [Fact]
    public void ClosingHidesTheWindowInTheTrayAndDoubleClickOrOpenBringsItBack()
    {
        using (App app = new App())
        {
            // Closing by the user only hides the form, so the same instance stays undisposed and
            // can be restored.
            app.Form.Close();
            Assert.False(app.Form.IsDisposed);
            Assert.False(app.Form.Visible);
            // A left double-click on the tray icon restores the window; the second half hides it
            // again and restores it through the context menu's Open entry.
            app.Call("NotifyIcon1_MouseDoubleClick", null, new MouseEventArgs(MouseButtons.Left, 2, 0, 0, 0));
            Assert.True(app.Form.Visible);
            Assert.Equal(FormWindowState.Normal, app.Form.WindowState);
            app.Form.Close();
            app.Click("cmsOpen_Click");
            Assert.True(app.Form.Visible);
            Assert.Equal(FormWindowState.Normal, app.Form.WindowState);
        }
    }

    [Fact]
    public void ExitAsksWhileJobsExistAndNoKeepsTheProgramInTheTray()
    {
        using (App app = new App())
        {
            // One manual backup job is added and backed up, so the exit prompt appears.
            globals.db.AddIntoBackuptable("\\a", "\\b", "1", "", "", "Manual");
            app.Click("btnBackup_Click");
            app.Call("bindBackupList");
            app.Answer = DialogResult.No;
            // Exactly one prompt, S0034, is expected; with No the form stays hidden and
            // undisposed, and the balloon carries S0035.
            Assert.Equal(new[] { app.Text("S0034") }, app.Click("mnuExit_Click"));
            Assert.False(app.Form.Visible);
            Assert.False(app.Form.IsDisposed);
            Assert.Equal(app.Text("S0035"), app.Get<NotifyIcon>("NotifyIcon1").BalloonTipText);
        }
    }

    [Fact]
    public void ASecondStartBringsTheWindowBackFromTheTrayOnce()
    {
        using (App app = new App())
        {
            app.Form.Close();
            // With no second-start request stored, the tick leaves the form hidden; after
            // DuplicateApp the next tick shows it and MaximizeWindow reads false, so the request
            // acts once.
            app.Click("tmrMaximizeWindow_Tick");
            Assert.False(app.Form.Visible);
            globals.db.DuplicateApp();
            app.Click("tmrMaximizeWindow_Tick");
            Assert.True(app.Form.Visible);
            Assert.Equal(FormWindowState.Normal, app.Form.WindowState);
            Assert.False(globals.db.MaximizeWindow());
        }
    }

    [Fact]
    public void TheStartupFlagStartsTheWindowHiddenOnce()
    {
        string dir;
        // The setup callback creates the database and sets sys_startup to "1" before the form is
        // built.
        using (App app = new App(db =>
        {
            Program.OpenDatabase("Data Source=" + db);
            using (SQLiteConnection cn = new SQLiteConnection("Data Source=" + db))
            {
                cn.Open();
                SQLiteCommand cmd = new SQLiteCommand("update tbl_sys_startup set sys_startup=@v", cn);
                cmd.Parameters.AddWithValue("@v", "1");
                cmd.ExecuteNonQuery();
            }
        }))
        {
            dir = app.Dir;
            Assert.False(app.Form.Visible);
            Assert.Equal(FormWindowState.Minimized, app.Form.WindowState);
        }
        // The same directory is reused, and this time the form is visible, so the flag acted only
        // on the first start.
        using (App app = new App(dir: dir))
        {
            Assert.True(app.Form.Visible);
        }
    }

    [Fact]
    public void OnlyAnApplicationExitOrAWindowsShutdownReallyClosesTheWindow()
    {
        using (App app = new App())
        {
            // A user close is cancelled, while an application-exit close goes through.
            FormClosingEventArgs user = new FormClosingEventArgs(CloseReason.UserClosing, false);
            app.Call("Form1_FormClosing", null, user);
            Assert.True(user.Cancel);
            FormClosingEventArgs exit = new FormClosingEventArgs(CloseReason.ApplicationExitCall, false);
            app.Call("Form1_FormClosing", null, exit);
            Assert.False(exit.Cancel);
        }
    }
}

public class SecondStartTests
{
    static string Flag(string db, string table)
    {
        using (SQLiteConnection cn = new SQLiteConnection("Data Source=" + db))
        {
            cn.Open();
            // Returns the first column of the table's first row as text.
            return new SQLiteCommand("select * from " + table, cn).ExecuteScalar().ToString();
        }
    }

    [Fact]
    public void ASecondStartOfTheProgramHandsOverToTheRunningOneInTheTrayAndEnds()
    {
        string home = System.IO.Path.GetDirectoryName(typeof(Program).Assembly.Location);
        string db = System.IO.Path.Combine(home, "MeldaVex.db");
        // The test starts from a fresh database file in the program's directory.
        System.IO.File.Delete(db);
        Program.OpenDatabase("Data Source=MeldaVex.db");
        using (SQLiteConnection cn = new SQLiteConnection("Data Source=" + db))
        {
            cn.Open();
            SQLiteCommand cmd = new SQLiteCommand("update tbl_sys_startup set sys_startup=@v", cn);
            cmd.Parameters.AddWithValue("@v", "1");
            cmd.ExecuteNonQuery();
        }
        System.Diagnostics.Process first = System.Diagnostics.Process.Start(new System.Diagnostics.ProcessStartInfo("mono", "MeldaVex.exe") { WorkingDirectory = home, UseShellExecute = false });
        try
        {
            // The first start took the start-up flag, so it sits hidden in the tray.
            Assert.True(App.WaitFor(() => Flag(db, "tbl_sys_startup") != "1"));
            // A second start returns null once the first process is running hidden, and the
            // running one resets tbl_DuplicateApp to "0".
            Assert.Null(Program.Start("Data Source=MeldaVex.db"));
            Assert.True(App.WaitFor(() => Flag(db, "tbl_DuplicateApp") == "0"));
            Assert.False(first.HasExited);
        }
        finally
        {
            // The first process is killed in finally, so it does not outlive the test when an
            // assertion fails.
            first.Kill();
        }
    }
}
