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
            Form1 form = Start(ConfigurationManager.ConnectionStrings["MeldaVex"].ConnectionString);
            if (form != null)
            {
                Application.Run(form);
            }
        }

        /// <summary>
        /// Returns the main window, or null when MeldaVex already runs: the running window's
        /// tmrMaximizeWindow then sees the flag set here and brings itself back.
        /// </summary>
        internal static Form1 Start(string connectionString)
        {
            globals.db = OpenDatabase(connectionString);
            if (Process.GetProcessesByName("MeldaVex").Length > 1)
            {
                globals.db.DuplicateApp();
                return null;
            }
            globals.db.SelectAndInsertfromInstalltable();
            bool startHidden = globals.db.CheckStartup();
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

        /// <summary>
        /// A relative data source is taken beside the program, where schema.sql ships too.
        /// </summary>
        internal static DBHelper OpenDatabase(string connectionString)
        {
            string home = Path.GetDirectoryName(typeof(Program).Assembly.Location);
            SQLiteConnectionStringBuilder builder = new SQLiteConnectionStringBuilder(connectionString);
            builder.DataSource = Path.Combine(home, builder.DataSource);
            if (!File.Exists(builder.DataSource))
            {
                using (SQLiteConnection cn = new SQLiteConnection(builder.ToString()))
                {
                    cn.Open();
                    SQLiteCommand cmd = cn.CreateCommand();
                    cmd.CommandText = File.ReadAllText(Path.Combine(home, "schema.sql"));
                    cmd.ExecuteNonQuery();
                }
            }
            return new DBHelper(builder.ToString());
        }
    }
}
