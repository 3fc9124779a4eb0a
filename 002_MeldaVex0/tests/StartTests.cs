/*
 * Checks what Program.Start leaves behind on a fresh folder: the database file, an install record,
 * and a visible English window with no jobs and no messages. It also checks that each main button
 * brings its own panel to the front.
 */
using System.IO;
using System.Windows.Forms;
using MeldaVex._0;
using Xunit;

public class StartTests
{
    [Fact]
    public void StartMakesTheDatabaseRecordsTheInstallAndOpensTheWindow()
    {
        using (App app = new App())
        {
            Assert.True(File.Exists(Path.Combine(app.Dir, "MeldaVex.db")));
            // On a first start the install table call returns 1.
            Assert.Equal(1, globals.db.SelectAndInsertfromInstalltable());
            Assert.True(app.Form.Visible);
            Assert.Equal("MeldaVex", app.Form.Text);
            Assert.Equal("Backup", app.Get<Button>("btnBackup").Text);
            Assert.Equal(0, app.Get<DataGridView>("dtgBackup").Rows.Count);
            Assert.Empty(app.Messages);
        }
    }

    [Fact]
    public void EachScreenButtonBringsItsScreenToTheFront()
    {
        using (App app = new App())
        {
            foreach (var screen in new[] { ("btnBackup_Click", "pnlBackup"), ("btnHotSync_Click", "pnlHotSync"), ("btnPrivateDisk_Click", "PnlLock"), ("btnSettings_Click", "pnlSetting") })
            {
                app.Click(screen.Item1);
                Panel panel = app.Get<Panel>(screen.Item2);
                Assert.True(panel.Visible);
                // Index 0 in the parent's Controls is the front of the z-order.
                Assert.Equal(0, panel.Parent.Controls.GetChildIndex(panel));
            }
        }
    }
}
