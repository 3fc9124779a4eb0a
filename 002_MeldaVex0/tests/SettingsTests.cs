/*
 * Covers the settings screen through App: the automatic shutdown choice, its minute countdown, the
 * language switch and the help button. Choices are saved in the database, so several tests start a
 * second App on the same folder to see what a restart shows. The language and help tests also
 * change process-wide state: globals.cul, globals.lang, the thread's UI culture and an environment
 * variable.
 */
using System;
using System.Data.SQLite;
using System.Globalization;
using System.IO;
using System.Threading;
using System.Windows.Forms;
using MeldaVex._0;
using Xunit;

public class SettingsTests
{
    /// <summary>
    /// Picks the countdown option with an hours index and a minutes index. For the values used
    /// here, the items read the same as their indexes, so index 2 shows as 2 and index 30 as 30.
    /// </summary>
    static void ShutdownAfter(App app, int hours, int minutes)
    {
        app.Get<RadioButton>("radAutoShut2").Checked = true;
        app.Get<ComboBox>("cmbAutoShutHour").SelectedIndex = hours;
        app.Get<ComboBox>("cmbAutoMin").SelectedIndex = minutes;
        Assert.Equal(new[] { app.Text("S00101") }, app.Click("btnAutoShutConfirm_Click"));
    }

    [Fact]
    public void TheShutdownChoiceIsSavedAndShownAgainAfterARestart()
    {
        string dir;
        using (App app = new App())
        {
            dir = app.Dir;
            ShutdownAfter(app, 2, 30);
        }
        // Passing the same dir reopens the saved database instead of starting a new one.
        using (App app = new App(dir: dir))
        {
            Assert.True(app.Get<RadioButton>("radAutoShut2").Checked);
            Assert.Equal("2", app.Get<ComboBox>("cmbAutoShutHour").Text);
            Assert.Equal("30", app.Get<ComboBox>("cmbAutoMin").Text);
            app.Get<RadioButton>("radAutoShut3").Checked = true;
            Assert.Equal(new[] { app.Text("S00101") }, app.Click("btnAutoShutConfirm_Click"));
        }
        using (App app = new App(dir: dir))
        {
            Assert.True(app.Get<RadioButton>("radAutoShut3").Checked);
            // With the third option saved, the hour combo starts disabled.
            Assert.False(app.Get<ComboBox>("cmbAutoShutHour").Enabled);
        }
    }

    [Fact]
    public void TheCountdownWarnsAndShutsDownOnTheTickThatReachesHoursTimesSixtyPlusMinutes()
    {
        using (App app = new App())
        {
            ShutdownAfter(app, 0, 2);
            // 0 hours and 2 minutes make 0 × 60 + 2 = 2 ticks, so the first tick passes without a
            // message.
            Assert.Empty(app.Click("tmrAutoshut_Tick"));
            // The second tick shows the S0014 warning, which App answers, and stops the countdown
            // timer.
            Assert.Equal(new[] { app.Text("S0014") }, app.Click("tmrAutoshut_Tick"));
            Assert.False(app.Get<System.Windows.Forms.Timer>("tmrAutoshut").Enabled);
        }
    }

    [Fact]
    public void ChoosingALanguageSavesItSwitchesTheOpenWindowAndOpensInItAfterARestart()
    {
        string[] names = { "ENGLISH", "CHINESE", "GERMAN", "JAPANESE", "SPANISH", "FRENCH" };
        string[] cultures = { "en", "zh-CHS", "de-DE", "ja-JP", "es", "fr-FR" };
        string[] backup = { "Backup", "备份", "Sicherung", "バックアップ", "Copia de seguridad", "Sauvegarde" };
        string[] help = { "MeldaVex_Eng.chm", "Meldavex_Chinese.chm", "MeldaVex_German.chm", "MeldaVex_Japanese.chm", "MeldaVex_spanish.chm", "MeldaVex_French.chm" };
        string dir;
        using (App app = new App())
        {
            dir = app.Dir;
            // This order visits every index and ends on German, index 2, which the checks after
            // the loop rely on.
            foreach (int i in new[] { 2, 1, 3, 4, 5, 0, 2 })
            {
                app.Get<ComboBox>("cmblangg").SelectedIndex = i;
                app.Click("btnLangConfirm_Click");
                Assert.Equal(names[i], globals.db.Getlanguage());
                Assert.Equal(cultures[i], globals.cul);
                // lang is the culture's first two letters, so zh-CHS gives zh.
                Assert.Equal(cultures[i].Substring(0, 2), globals.lang);
                Assert.Equal(backup[i], app.Get<Button>("btnBackup").Text);
                Assert.Equal(i, app.Get<ComboBox>("cmblangg").SelectedIndex);
                Assert.EndsWith(help[i], app.Get<HelpProvider>("HelpProvider1").HelpNamespace);
            }
            Assert.Equal("Quelle", app.Get<DataGridView>("dtgBackup").Columns[0].HeaderText);
            Assert.Equal("Öffnen", app.Get<ToolStripMenuItem>("cmsOpen").Text);
            Assert.Equal("Ordner sichern", app.Get<ToolTip>("toolTip1").GetToolTip(app.Get<Button>("btnBackup")));
            Assert.Equal("Deutsch", app.Get<ComboBox>("cmblangg").Text);
            // Resource texts read through the form now come out in German as well.
            Assert.Equal("Bitte geben Sie ein Kennwort ein.", app.Text("S0019"));
        }
        // After a restart the saved language is applied on start.
        using (App app = new App(dir: dir))
        {
            Assert.Equal("de-DE", globals.cul);
            Assert.Equal("Sicherung", app.Get<Button>("btnBackup").Text);
            Assert.Equal(2, app.Get<ComboBox>("cmblangg").SelectedIndex);
        }
        // Puts the UI culture back to English for later tests, which run one at a time on this
        // thread and expect English texts.
        Thread.CurrentThread.CurrentUICulture = new CultureInfo("en");
    }

    [Fact]
    public void HelpOpensTheLanguagesHelpFileWithTheHelpViewer()
    {
        string viewer = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName());
        // The help viewer named in MONO_HELP_VIEWER is this shell script. Once made executable, it
        // writes its first argument to a file beside itself.
        File.WriteAllText(viewer, "#!/bin/sh\necho \"$1\" > \"" + viewer + ".opened\"\n");
        System.Diagnostics.Process.Start("chmod", "+x " + viewer).WaitForExit();
        Environment.SetEnvironmentVariable("MONO_HELP_VIEWER", viewer);
        using (App app = new App())
        {
            app.Click("btnHelp_Click");
            // The viewer runs as its own process, so the test waits for its file, which must name
            // the English help file.
            Assert.True(App.WaitFor(() => File.Exists(viewer + ".opened")));
            Assert.EndsWith("MeldaVex_Eng.chm", File.ReadAllText(viewer + ".opened").Trim());
        }
    }
}
