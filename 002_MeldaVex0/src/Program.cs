/*
 * Starts MeldaVex: opens the database named by the connection setting in App.config, making it
 * from schema.sql when it is missing; hands a second start over to the running window and ends;
 * records the install date; opens the window in the saved language, hidden in the tray when the
 * start-up flag asks for it.
 */
using System;
using System.Configuration;
using System.Data.SQLite;
using System.Diagnostics;
using System.IO;
using System.Windows.Forms;

namespace MeldaVex._0
{
    static class Program
    {
        [STAThread]
        static void Main()
        {
            Application.EnableVisualStyles();
            Application.SetCompatibleTextRenderingDefault(false);
            globals.db = OpenDatabase(ConfigurationManager.ConnectionStrings["MeldaVex"].ConnectionString);
            // The running window's tmrMaximizeWindow sees the flag and brings itself back.
            if (Process.GetProcessesByName("MeldaVex").Length > 1)
            {
                globals.db.DuplicateApp();
                return;
            }
            globals.db.SelectAndInsertfromInstalltable();
            Application.Run(CreateMainForm(globals.db.CheckStartup()));
        }

        /// <summary>
        /// A relative data source is taken beside the program.
        /// </summary>
        internal static DBHelper OpenDatabase(string connectionString)
        {
            SQLiteConnectionStringBuilder builder = new SQLiteConnectionStringBuilder(connectionString);
            builder.DataSource = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, builder.DataSource);
            if (!File.Exists(builder.DataSource))
            {
                using (SQLiteConnection cn = new SQLiteConnection(builder.ToString()))
                {
                    cn.Open();
                    SQLiteCommand cmd = cn.CreateCommand();
                    cmd.CommandText = File.ReadAllText(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "schema.sql"));
                    cmd.ExecuteNonQuery();
                }
            }
            return new DBHelper(builder.ToString());
        }

        internal static Form1 CreateMainForm(bool startHidden)
        {
            Form1.getandsetlang();
            globals.lang = globals.cul.Substring(0, 2);
            Form1 form = new Form1();
            if (startHidden)
            {
                form.WindowState = FormWindowState.Minimized;
                form.Shown += (sender, e) => form.Visible = false;
            }
            return form;
        }
    }
}
