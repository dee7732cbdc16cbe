using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Reflection;
using System.Threading;
using System.Windows.Forms;
using Xunit;

namespace PocketSalahCalendar.Tests
{
    /// <summary>
    /// Starts Pocket Salah Calendar as its Main does, on a UI thread of its own, and takes the given steps
    /// on its window in turn; every message box is recorded and answered with its first button.
    /// </summary>
    static class Calendar
    {
        public static readonly string Folder = Path.GetDirectoryName(typeof(Dbasic.b4p).Assembly.Location);
        public static List<string> Shown = new List<string>();

        public static string File(string name)
        {
            return Path.Combine(Folder, name);
        }

        public static void Run(params Action<Form>[] steps)
        {
            Shown = new List<string>();
            Exception failure = null;
            Thread ui = new Thread(() =>
            {
                Queue<Action<Form>> queue = new Queue<Action<Form>>(steps);
                bool busy = false;
                System.Windows.Forms.Timer timer = new System.Windows.Forms.Timer { Interval = 50 };
                timer.Tick += delegate
                {
                    foreach (Form f in Application.OpenForms.Cast<Form>().ToArray())
                        if (f.GetType().Name == "MessageBoxForm" && f.Visible)
                        {
                            Shown.Add((string)f.GetType().GetField("msgbox_text", BindingFlags.NonPublic | BindingFlags.Instance).GetValue(f));
                            f.Controls.OfType<Button>().First().PerformClick();
                            return;
                        }
                    Form window = Application.OpenForms.OfType<Dbasic.EnhancedControls.CEnhancedForm>().FirstOrDefault(f => f.Visible);
                    if (busy || window == null)
                        return;
                    // The step runs after this tick, since a tick that is still running does not fire again.
                    busy = true;
                    Action<Form> step = queue.Count > 0 ? queue.Dequeue() : (w => w.Close());
                    window.BeginInvoke((Action)(() =>
                    {
                        try
                        {
                            step(window);
                        }
                        catch (Exception e)
                        {
                            failure = e;
                            window.Close();
                        }
                        busy = false;
                    }));
                };
                timer.Start();
                new Dbasic.b4p(new string[0]);
                timer.Dispose();
            });
            ui.SetApartmentState(ApartmentState.STA);
            ui.Start();
            Assert.True(ui.Join(60000), "the calendar did not end");
            if (failure != null)
                throw failure;
        }

        /// <summary>The menu item reached through the given texts, from the window's main menu.</summary>
        public static MenuItem Menu(Form window, params string[] texts)
        {
            Menu.MenuItemCollection items = window.Menu.MenuItems;
            MenuItem item = null;
            foreach (string text in texts)
            {
                item = items.Cast<MenuItem>().Single(i => i.Text == text);
                items = item.MenuItems;
            }
            return item;
        }

        /// <summary>A row of the annual file as Pocket Salah writes it: the date, then six "hh:mm AM" times.</summary>
        public static string Row(DateTime day, params string[] times)
        {
            return day.ToString("MM/dd/yyyy", System.Globalization.CultureInfo.InvariantCulture) + "   " + string.Join("   ", times);
        }

        /// <summary>Writes the annual file: twelve header lines, the sixth naming the place, then the rows.</summary>
        public static void Write_Annual(IEnumerable<string> rows)
        {
            List<string> lines = new List<string> { "", "", "   Pocket Salah V2.9", "", "", "      2026 annual prayer time for Test Town", "   method", "", "", "", "Date          Fajr", "" };
            lines.AddRange(rows);
            System.IO.File.WriteAllLines(File("Pocket_Salah_Annual.txt"), lines);
        }

        /// <summary>The calendar store, one appointment a line split into its fields.</summary>
        public static string[][] Appointments()
        {
            string store = File("Appointments.txt");
            return System.IO.File.Exists(store) ? System.IO.File.ReadAllLines(store).Select(l => l.Split('\t')).ToArray() : new string[0][];
        }

        public static void Remove_Files()
        {
            foreach (string name in new[] { "Pocket_Salah_Annual.txt", "SlhDy.txt", "Appointments.txt" })
                System.IO.File.Delete(File(name));
        }
    }
}
