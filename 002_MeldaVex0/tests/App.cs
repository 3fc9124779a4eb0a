using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Reflection;
using System.Windows.Forms;
using MeldaVex._0;

[assembly: Xunit.CollectionBehavior(DisableTestParallelization = true)]

/// <summary>
/// MeldaVex started through Program.Start on a fresh database in a temporary folder, shown, with
/// its handlers called as a click would and every message box answered and recorded.
/// </summary>
sealed class App : IDisposable
{
    const BindingFlags All = BindingFlags.Instance | BindingFlags.Static | BindingFlags.Public | BindingFlags.NonPublic;
    public readonly string Dir;
    public readonly Form1 Form;
    public readonly List<string> Messages = new List<string>();
    /// <summary>The answer given to the next message boxes.</summary>
    public DialogResult Answer = DialogResult.OK;
    readonly Timer answering = new Timer { Interval = 50 };

    /// <summary>Starts on the database in dir (a new folder when null), after beforeStart has had the database's path.</summary>
    public App(Action<string> beforeStart = null, string dir = null)
    {
        Dir = dir ?? Path.Combine(Path.GetTempPath(), Path.GetRandomFileName());
        Directory.CreateDirectory(Dir);
        globals.cul = "en";
        globals.lang = "en";
        beforeStart?.Invoke(Path.Combine(Dir, "MeldaVex.db"));
        Form = Program.Start("Data Source=" + Path.Combine(Dir, "MeldaVex.db"));
        answering.Tick += (s, e) =>
        {
            foreach (Form f in Application.OpenForms.Cast<Form>().ToArray())
            {
                if (f.Visible && f.GetType().Name == "MessageBoxForm")
                {
                    Messages.Add((string)f.GetType().GetField("msgbox_text", All).GetValue(f));
                    f.DialogResult = Answer;
                }
                else if (f.Visible && f is myMessagebox)
                {
                    Messages.Add(f.Controls[0].Text);
                    f.DialogResult = DialogResult.OK;
                }
            }
        };
        answering.Start();
        Form.Show();
        Application.DoEvents();
    }

    /// <summary>A time as the program stores it: H:mm.</summary>
    public static string Time(DateTime t) => t.Minute < 10 ? t.Hour + ":0" + t.Minute : t.Hour + ":" + t.Minute;

    public T Get<T>(string name) => (T)typeof(Form1).GetField(name, All).GetValue(Form);

    public void Set(string name, object value) => typeof(Form1).GetField(name, All).SetValue(Form, value);

    /// <summary>Calls a handler of Form1 and returns the message texts it showed.</summary>
    public List<string> Click(string handler) => Call(handler, null, EventArgs.Empty);

    /// <summary>Calls a method of Form1 with the arguments given and returns the message texts it showed.</summary>
    public List<string> Call(string method, params object[] arguments)
    {
        int before = Messages.Count;
        typeof(Form1).GetMethod(method, All).Invoke(Form, arguments);
        Application.DoEvents();
        return Messages.Skip(before).ToList();
    }

    /// <summary>The message a resource key of Form1 stands for, in English.</summary>
    public string Text(string key) => Form.resources1.GetString(key);

    /// <summary>Pumps the window's messages until the condition holds, for work done on other threads.</summary>
    public static bool WaitFor(Func<bool> condition)
    {
        DateTime end = DateTime.Now.AddSeconds(20);
        while (!condition() && DateTime.Now < end)
        {
            Application.DoEvents();
            System.Threading.Thread.Sleep(20);
        }
        return condition();
    }

    public string[] Row(string grid, int index) =>
        Get<DataGridView>(grid).Rows[index].Cells.Cast<DataGridViewCell>().Select(c => c.Value.ToString()).ToArray();

    public void Select(string grid, int index)
    {
        DataGridView view = Get<DataGridView>(grid);
        view.ClearSelection();
        view.Rows[index].Selected = true;
    }

    /// <summary>A folder under the test's folder, in the backslash form the program builds its paths in.</summary>
    public string Folder(string name, params string[] files)
    {
        string path = Path.Combine(Dir, name);
        Directory.CreateDirectory(path);
        foreach (string file in files)
        {
            File.WriteAllText(Path.Combine(path, file), file);
        }
        return path.Replace('/', '\\');
    }

    public void Dispose()
    {
        answering.Dispose();
        Get<NotifyIcon>("NotifyIcon1").Dispose();
        Form.Dispose();
        Application.DoEvents();
        // What the window left to finalizers goes now, while the display is still there.
        GC.Collect();
        GC.WaitForPendingFinalizers();
    }
}
