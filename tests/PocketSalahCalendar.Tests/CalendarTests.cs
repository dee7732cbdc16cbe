/*
 * These tests start the app through Calendar.Run, which gives each lambda the visible window in
 * turn and collects the text of every message box in Calendar.Shown. The constructor deletes the
 * annual file, the choices file and the appointment store, so each test begins from the files it
 * writes itself. A test writes its input files, clicks menu items through Calendar.Menu, and then
 * checks Shown and the store as Calendar.Appointments reads it back. The expected reminder starts
 * are the row's times less 15 minutes, or less 30 for Maghrib.
 */
using System;
using System.Globalization;
using System.IO;
using System.Linq;
using System.Windows.Forms;
using Xunit;

namespace PocketSalahCalendar.Tests
{
    /// <summary>
    /// The jobs of Pocket Salah Calendar, run through its own menus, and the rules they rest on.
    /// </summary>
    public class CalendarTests
    {
        /// <summary>
        /// These texts follow the menu order and must match it exactly, dot included. The choices
        /// file writes the same prayer as "Mgrb", without the dot.
        /// </summary>
        static readonly string[] prayers = { "Fajr", "Sunrise", "Zuhr", "Asr", "Mgrb.", "Isha" };
        /// <summary>
        /// The weekday menu begins on Friday. The names match DayOfWeek.ToString(), which lets a
        /// test find the menu item for a computed day.
        /// </summary>
        static readonly string[] days = { "Friday", "Saturday", "Sunday", "Monday", "Tuesday", "Wednesday", "Thursday" };

        /// <summary>
        /// xUnit builds a new instance for each test, so this cleanup runs before every test.
        /// </summary>
        public CalendarTests()
        {
            Calendar.Remove_Files();
        }

        /// <summary>
        /// Field 1 of a store line is the start, written as yyyy-MM-dd HH:mm.
        /// </summary>
        static string Start(string[] reminder)
        {
            return reminder[1];
        }

        [Fact]
        public void Start_without_Pocket_Salah_beside_it_refuses_and_ends()
        {
            string companion = Calendar.File("Pocket_Salah.exe");
            // With the companion executable moved aside, the app finds it missing and should end
            // after its message.
            File.Move(companion, companion + ".away");
            try
            {
                // Run hands a step only a visible window. If this step runs at all, the window
                // opened, and the failure is rethrown after the run.
                Calendar.Run(w => Assert.True(false, "the window stayed open"));
            }
            finally
            {
                // Restoring the file in finally keeps later tests working even when Run throws.
                File.Move(companion + ".away", companion);
            }
            Assert.Equal(new[] { "Sorry, This App is part of “Pocket Salah” and it can't be used as stand alone App" }, Calendar.Shown);
        }

        [Fact]
        public void Start_shows_the_menus_with_every_prayer_and_day_checked_and_a_click_toggles_a_check()
        {
            bool[] before = null, after = null;
            // After this one step the queue is empty, so the next tick closes the window and the
            // run ends.
            Calendar.Run(w =>
            {
                Assert.Equal("Pocket_Salah_Calendar", w.Text);
                Assert.Equal(new[] { "Exit", "Add to Calendar", "Remove from Calendar" }, Calendar.Menu(w, "Menu").MenuItems.Cast<MenuItem>().Select(i => i.Text));
                Assert.Equal(prayers, Calendar.Menu(w, "Select", "Salah to Add").MenuItems.Cast<MenuItem>().Select(i => i.Text));
                Assert.Equal(days, Calendar.Menu(w, "Select", "Add Only to These Days").MenuItems.Cast<MenuItem>().Select(i => i.Text));
                // This gathers 6 prayer flags and 7 day flags. Clicking each item once must turn
                // all 13 from true to false.
                before = prayers.Select(p => Calendar.Menu(w, "Select", "Salah to Add", p).Checked).Concat(days.Select(d => Calendar.Menu(w, "Select", "Add Only to These Days", d).Checked)).ToArray();
                foreach (string p in prayers)
                    Calendar.Menu(w, "Select", "Salah to Add", p).PerformClick();
                foreach (string d in days)
                    Calendar.Menu(w, "Select", "Add Only to These Days", d).PerformClick();
                after = prayers.Select(p => Calendar.Menu(w, "Select", "Salah to Add", p).Checked).Concat(days.Select(d => Calendar.Menu(w, "Select", "Add Only to These Days", d).Checked)).ToArray();
            });
            Assert.All(before, Assert.True);
            Assert.All(after, Assert.False);
            Assert.Empty(Calendar.Shown);
        }

        [Fact]
        public void Exit_writes_the_thirteen_choices_and_the_next_start_applies_them()
        {
            // Each click is a separate step. Exit closes the window and writes the choices file.
            Calendar.Run(w => Calendar.Menu(w, "Select", "Salah to Add", "Mgrb.").PerformClick(),
                         w => Calendar.Menu(w, "Select", "Add Only to These Days", "Tuesday").PerformClick(),
                         w => Calendar.Menu(w, "Menu", "Exit").PerformClick());
            // The file has six prayer lines, then seven day lines, each ending Yes or No. Tuesday
            // is written "Tus".
            Assert.Equal(new[] { "Fajr Yes", "Sunr Yes", "Zuhr Yes", "Asr Yes", "Mgrb No", "Isha Yes", "Fri Yes", "Sat Yes", "Sun Yes", "Mon Yes", "Tus No", "Wed Yes", "Thur Yes" },
                         File.ReadAllLines(Calendar.File("SlhDy.txt")));
            bool maghrib = true, tuesday = true, isha = false;
            // The constructor does not run between the two runs, so the second start reads the
            // choices file that the first one wrote. Isha shows that items left alone stay
            // checked.
            Calendar.Run(w =>
            {
                maghrib = Calendar.Menu(w, "Select", "Salah to Add", "Mgrb.").Checked;
                tuesday = Calendar.Menu(w, "Select", "Add Only to These Days", "Tuesday").Checked;
                isha = Calendar.Menu(w, "Select", "Salah to Add", "Isha").Checked;
            });
            Assert.False(maghrib);
            Assert.False(tuesday);
            Assert.True(isha);
        }

        [Fact]
        public void Add_without_the_annual_file_shows_the_error()
        {
            // No annual file exists, so Add shows one error and never creates the store.
            Calendar.Run(w => Calendar.Menu(w, "Menu", "Add to Calendar").PerformClick());
            Assert.Equal(new[] { "The data file {Pocket_Salah_Annual.txt} is missing! Please recreat the file by going to the {Annual} tab in {Pocket Salah} app" }, Calendar.Shown);
            Assert.Empty(Calendar.Appointments());
        }

        [Fact]
        public void Add_replaces_old_reminders_with_ones_for_ten_days_15_minutes_ahead_and_30_before_Maghrib()
        {
            DateTime today = DateTime.Today;
            // The rows run from two days before today to thirteen days after. Fajr at 12:30 AM
            // checks the midnight hour: 00:30 less 15 gives 00:15. Zuhr 12:05 PM gives 11:50, Asr
            // 15:20 gives 15:05, Maghrib 17:45 less 30 gives 17:15, and Isha 19:05 gives 18:50.
            Calendar.Write_Annual(Enumerable.Range(-2, 16).Select(d => Calendar.Row(today.AddDays(d), "12:30 AM", "06:30 AM", "12:05 PM", "03:20 PM", "05:45 PM", "07:05 PM")));
            // This old reminder must be gone afterwards, since reminders[0] is expected to be
            // today's Fajr.
            File.WriteAllLines(Calendar.File("Appointments.txt"), new[] { "15 minutes to Fajr\t2020-01-01 05:00\t10\t0\tPrivate\tTrue" });
            Calendar.Run(w => Calendar.Menu(w, "Menu", "Add to Calendar").PerformClick());
            Assert.StartsWith("Please note that all the Salah data already in the calendar going to be removed, and the Salah data for  (Test Town)", Calendar.Shown[0]);
            Assert.Equal("All the data have been added to the calendar", Calendar.Shown[1]);
            // Today and the next nine days, fewer once the window would pass day 365.
            int window = today.DayOfYear > 355 ? Math.Max(0, Math.Min(9, 365 - today.DayOfYear)) : 9;
            string[][] reminders = Calendar.Appointments();
            // There are six reminders a day. A day of year of 100 gives 60 reminders; day 360
            // gives min(9, 5) = 5, so 36.
            Assert.Equal(6 * (window + 1), reminders.Length);
            string first = today.ToString("yyyy-MM-dd", CultureInfo.InvariantCulture);
            // The fields are subject, start, duration 10, reminder minutes 0, category Private and
            // reminder set True.
            Assert.Equal(new[] { "15 minutes to Fajr", first + " 00:15", "10", "0", "Private", "True" }, reminders[0]);
            Assert.Equal(new[] { first + " 06:15", first + " 11:50", first + " 15:05", first + " 17:15", first + " 18:50" }, reminders.Skip(1).Take(5).Select(Start));
            Assert.Equal(new[] { "15 minutes to Sunrise", "15 minutes to Zuhr", "15 minutes to Asr", "30 minutes to Maghrib", "15 minutes to Isha" }, reminders.Skip(1).Take(5).Select(r => r[0]));
            // The last reminder is Isha on the last day of the window.
            Assert.Equal(today.AddDays(window).ToString("yyyy-MM-dd", CultureInfo.InvariantCulture) + " 18:50", Start(reminders.Last()));
        }

        [Fact]
        public void Add_keeps_to_the_checked_prayers_and_weekdays_and_skips_rows_that_are_not_76_characters()
        {
            DateTime today = DateTime.Today;
            // A full row is 10 date characters plus six times of three spaces and 8 characters
            // each, so 76. Cut to 75, the first row must be skipped, or today would get duplicate
            // reminders.
            Calendar.Write_Annual(new[] { Calendar.Row(today, "05:00 AM", "06:30 AM", "12:10 PM", "03:20 PM", "05:45 PM", "07:05 PM").Substring(0, 75),
                                          Calendar.Row(today, "05:00 AM", "06:30 AM", "12:10 PM", "03:20 PM", "05:45 PM", "07:05 PM"),
                                          Calendar.Row(today.AddDays(1), "05:01 AM", "06:31 AM", "12:11 PM", "03:21 PM", "05:46 PM", "07:06 PM") });
            // Unchecking tomorrow's weekday leaves only today's full row.
            string tomorrow = today.AddDays(1).DayOfWeek.ToString();
            Calendar.Run(w => Calendar.Menu(w, "Select", "Add Only to These Days", tomorrow).PerformClick(),
                         w => Calendar.Menu(w, "Select", "Salah to Add", "Sunrise").PerformClick(),
                         w => Calendar.Menu(w, "Select", "Salah to Add", "Zuhr").PerformClick(),
                         w => Calendar.Menu(w, "Menu", "Add to Calendar").PerformClick());
            Assert.Equal(2, Calendar.Shown.Count);
            string day = today.ToString("yyyy-MM-dd", CultureInfo.InvariantCulture);
            // With Sunrise and Zuhr unchecked, four reminders remain: Fajr 05:00 less 15 gives
            // 04:45, then Asr, Maghrib and Isha.
            Assert.Equal(new[] { day + " 04:45", day + " 15:05", day + " 17:15", day + " 18:50" }, Calendar.Appointments().Select(Start));
        }

        [Fact]
        public void A_row_that_fails_to_parse_ends_the_run_with_the_error_and_the_next_Add_reads_the_file_again()
        {
            DateTime today = DateTime.Today;
            string[] times = { "05:00 AM", "06:30 AM", "12:10 PM", "03:20 PM", "05:45 PM", "07:05 PM" };
            // Only the date is replaced. The row keeps its 76 characters, so it passes the length
            // check and then fails when the date is parsed.
            Calendar.Write_Annual(new[] { "13/45/2026" + Calendar.Row(today, times).Substring(10) });
            // The middle step rewrites the file while the window is open, so the second Add has to
            // read the file afresh.
            Calendar.Run(w => Calendar.Menu(w, "Menu", "Add to Calendar").PerformClick(),
                         w => Calendar.Write_Annual(new[] { Calendar.Row(today, times) }),
                         w => Calendar.Menu(w, "Menu", "Add to Calendar").PerformClick());
            // The messages are the notice and the error from the first Add, then the notice and
            // the completion message from the second.
            Assert.Equal(4, Calendar.Shown.Count);
            Assert.StartsWith("An error occurred on sub __main_menu19_click", Calendar.Shown[1]);
            Assert.StartsWith("Please note", Calendar.Shown[2]);
            Assert.Equal("All the data have been added to the calendar", Calendar.Shown[3]);
            // One valid row with every prayer and day checked gives six reminders.
            Assert.Equal(6, Calendar.Appointments().Length);
        }

        [Fact]
        public void Remove_takes_out_the_reminders_and_keeps_other_items()
        {
            // "Dentist" is not a prayer reminder and must survive removal.
            File.WriteAllLines(Calendar.File("Appointments.txt"), new[] {
                "15 minutes to Fajr\t2026-01-01 05:00\t10\t0\tPrivate\tTrue",
                "Dentist\t2026-01-01 09:00\t30\t15\tPersonal\tTrue",
                "30 minutes to Maghrib\t2026-01-01 17:00\t10\t0\tPrivate\tTrue",
                "15 minutes to Fajr\t2026-01-02 05:00\t10\t0\tPrivate\tTrue" });
            Calendar.Run(w => Calendar.Menu(w, "Menu", "Remove from Calendar").PerformClick());
            // Removal shows a warning before it starts and a confirmation when it ends.
            Assert.Equal(new[] { "This may take more than one minute to complete, so please press OK when you are ready", "All the data have been removed from the calendar" }, Calendar.Shown);
            Assert.Equal(new[] { "Dentist" }, Calendar.Appointments().Select(r => r[0]));
        }
    }
}
