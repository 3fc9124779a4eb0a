/*
 * Starts MeldaVex: opens the database named by the connection setting in App.config, making it
 * from schema.sql when it is missing; hands a second start over to the running window and ends;
 * records the install date; opens the window in the saved language, hidden in the tray when the
 * start-up flag asks for it.
 */
using System;
using System.Configuration;
using System.Data.SQLite;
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
            if (AlreadyRunning(connectionString))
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
                form.Shown += new EventHandler(HideInTray);
            }
            return form;
        }

        /// <summary>
        /// A start with the start-up flag set shows the window hidden in the tray.
        /// </summary>
        static void HideInTray(object sender, EventArgs e)
        {
            ((Form)sender).Visible = false;
        }

        /// <summary>
        /// Held while this MeldaVex runs: a lock on a file beside its database.
        /// </summary>
        static FileStream instanceLock;

        /// <summary>
        /// Another MeldaVex runs on the same database when the lock file beside it is locked.
        /// </summary>
        static bool AlreadyRunning(string connectionString)
        {
            instanceLock = new FileStream(DatabasePath(connectionString) + ".lock", FileMode.OpenOrCreate, FileAccess.ReadWrite, FileShare.ReadWrite);
            try
            {
                instanceLock.Lock(0, 1);
                return false;
            }
            catch (IOException)
            {
                return true;
            }
        }

        /// <summary>
        /// A relative data source is taken beside the program.
        /// </summary>
        static string DatabasePath(string connectionString)
        {
            string home = Path.GetDirectoryName(typeof(Program).Assembly.Location);
            return Path.Combine(home, new SQLiteConnectionStringBuilder(connectionString).DataSource);
        }

        /// <summary>
        /// Makes the database from schema.sql, which ships beside the program, when it is missing.
        /// </summary>
        internal static DBHelper OpenDatabase(string connectionString)
        {
            SQLiteConnectionStringBuilder builder = new SQLiteConnectionStringBuilder(connectionString);
            builder.DataSource = DatabasePath(connectionString);
            if (!File.Exists(builder.DataSource))
            {
                using (SQLiteConnection cn = new SQLiteConnection(builder.ToString()))
                {
                    cn.Open();
                    SQLiteCommand cmd = cn.CreateCommand();
                    cmd.CommandText = File.ReadAllText(Path.Combine(Path.GetDirectoryName(typeof(Program).Assembly.Location), "schema.sql"));
                    cmd.ExecuteNonQuery();
                }
            }
            return new DBHelper(builder.ToString());
        }
    }
}
