/*
 * Turns a yearly prayer-time text file into calendar appointments with reminders, and lets the
 * user choose which prayers and which weekdays get them. The constructor registers each sub by
 * name in htSubs, builds the form and its menu tree, then runs the start sub, which restores the
 * menu check marks from the settings file SlhDy.txt before the message loop begins. Add to
 * Calendar first strips appointments carrying the six known subjects, then reads the annual data
 * file and adds one appointment per checked prayer for each checked weekday in a window of up to
 * ten dates. Remove from Calendar only strips, and Exit writes the check marks back to SlhDy.txt.
 * All file access goes through the single htStreams key _main_c1, which each sub closes and
 * removes when done, and each registered sub catches its own errors and reports them through
 * ShowError.
 */
namespace Dbasic {
	using System;
	using System.Collections;
 
		/// <summary>
		/// Holds all of the program's shared state in one instance: the form and menu controls, the
		/// registered subs, the open streams and the fixed culture. The subs are private instance
		/// methods that read and set the menu fields directly, so they only work after initialize
		/// has created those fields.
		/// </summary>
		public class b4p
		{

			//Globals
			public Dbasic.EnhancedControls.CEnhancedForm mainForm = null;
			/// <summary>
			/// The constructor hands this form to Application.Run only when it is non-null after
			/// start-up. CloseProgram sets it back to null, so a program that shuts down during
			/// start-up never enters the message loop.
			/// </summary>
			public Dbasic.EnhancedControls.CEnhancedForm shownForm = null;
			/// <summary>
			/// Its htShemotAzamim table receives each collection and appointment object the subs
			/// create, keyed by the object with its variable name as the value. CloseProgram clears
			/// that table before anything else is torn down.
			/// </summary>
			public Dbasic.EnhancedControls.CEnhancedObject CEnhancedObject;	
			public System.Collections.CaseInsensitiveComparer caseNotCompare;
			public System.Collections.Comparer caseCompare;
			public CCompareNumbers numbersCompare = null;
			/// <summary>
			/// Set once the program is closing. From then on ShowError returns true at once without
			/// showing any dialog, so errors raised during shutdown are not reported.
			/// </summary>
			public bool quitFlag = false;
			public System.Drawing.Color transColor = System.Drawing.Color.Violet;
			public System.Drawing.SolidBrush foreBrush = new System.Drawing.SolidBrush(System.Drawing.Color.Violet);
			/// <summary>
			/// Maps each sub's name to a del0 delegate wrapping it. initialize fills it with
			/// Hashtable.Add, which throws on a name already present, so it can be filled only once
			/// per instance.
			/// </summary>
			public System.Collections.Hashtable htSubs = new System.Collections.Hashtable();
			/// <summary>
			/// Maps a control or object name to its instance. Subs that recreate an object under an
			/// existing name remove the old entry first, because Hashtable.Add throws on a key
			/// already present. ShowError scans it for running timers, and CloseProgram closes,
			/// stops and disposes every entry before clearing it.
			/// </summary>
			public System.Collections.Hashtable htControls = new System.Collections.Hashtable();
			public System.Text.ASCIIEncoding ae = new System.Text.ASCIIEncoding();
			public string sender = "";
			/// <summary>
			/// Open files keyed by a channel name. Every sub here uses the single key _main_c1 and
			/// removes it after closing the stream, because adding that key while an entry is still
			/// present makes Hashtable.Add throw.
			/// </summary>
			public System.Collections.Hashtable htStreams = new System.Collections.Hashtable();
			/// <summary>
			/// Supplies DateTimeParse, whose results the subs treat as tick counts and feed to new
			/// DateTime, and GetBitmapFromResource, which initialize uses for the form background.
			/// </summary>
			Dbasic.Other Other;
			private string[] localVars;
			/// <summary>
			/// Set to MM/dd/yyyy by the constructor. Each data row's date column is parsed with
			/// this pattern, and today's date is formatted and parsed back with it to drop the time
			/// of day.
			/// </summary>
			public string dateFormat;
			/// <summary>
			/// Set to HH:mm by the constructor, a 24-hour pattern. The data file's 12-hour times
			/// are parsed with it as if they were 24-hour, and the AM or PM marker is applied
			/// afterwards by adding or removing 12 hours.
			/// </summary>
			public string timeFormat;
			public string b4pdir;
			private System.Random rnd = new System.Random();
			/// <summary>
			/// Kept as the text true or false rather than a bool; the constructor decides its value
			/// from the form of the program's path and from the platform.
			/// </summary>
			string cPPC;
			/// <summary>
			/// The thread that ran the constructor. Since the constructor also calls
			/// Application.Run, this is the thread running the message loop as well.
			/// </summary>
			public System.Threading.Thread tdRunning;
			public System.Exception lastError;
			private string[] var__main_args;
			/// <summary>
			/// en-US with user overrides turned off, so every number and date string the subs build
			/// and parse uses the same fixed separators and names whatever the device is set to.
			/// Tick counts, for example, always round-trip through ToString and double.Parse with a
			/// period as the decimal mark.
			/// </summary>
			public static System.Globalization.CultureInfo cul = new System.Globalization.CultureInfo("en-US", false);

		
		/// <summary>
		/// Windows Forms needs a single-threaded apartment on the thread that runs its message
		/// loop, and that is this thread, because the constructor calls Application.Run before
		/// returning to Main.
		/// </summary>
		[STAThread]
		static void Main(string[] args) 
		{
			// All the work, the message loop included, happens inside the constructor, so Main
			// returns only once the loop has ended or start-up has failed.
			new b4p(args);
		}

		/// <summary>
		/// Sets the shared state, then calls initialize, _globals and __main_app_start in that
		/// order. The start sub shows the form and reads and sets the menu fields that initialize
		/// creates, so calling it any earlier would hit null fields.
		/// </summary>
		public b4p(string[] args)
		{
			try
			{
				// Created before anything else, because the subs, ShowError and CloseProgram all
				// reach its htShemotAzamim table.
				CEnhancedObject = new Dbasic.EnhancedControls.CEnhancedObject(this);
				this.Other = new Dbasic.Other(this);
				dateFormat = "MM/dd/yyyy";
				timeFormat = "HH:mm";
				tdRunning = System.Threading.Thread.CurrentThread;
				// Location gives the program folder as a plain path for Path.Combine; a path with a
				// six-character file:\ prefix would still be trimmed below.
				b4pdir = System.IO.Path.GetDirectoryName(System.Reflection.Assembly.GetExecutingAssembly().Location);
				// cPPC starts as true and becomes false only when the directory came with the
				// file:\ prefix and the platform is not Windows CE. A plain path therefore keeps
				// true on any platform.
				cPPC = "true";
				if (b4pdir.StartsWith("file:\\"))
				{
					b4pdir = b4pdir.Remove(0, 6);
					if (System.Environment.OSVersion.Platform != System.PlatformID.WinCE)
						cPPC = "false";
				}
				var__main_args = args;
				initialize();
				_globals();
				__main_app_start();
				// shownForm is not set anywhere in this class, and CloseProgram sets it back to
				// null. When it is null here, no message loop starts and the program ends as soon
				// as Main returns.
				if (shownForm != null)
					System.Windows.Forms.Application.Run((System.Windows.Forms.Form)shownForm);
			}
			catch (Exception ex)
			{
				// Reached only by failures that no sub catches itself, such as an exception thrown
				// while initialize builds the controls. After the message is shown, the
				// constructor returns and the program ends.
				System.Windows.Forms.MessageBox.Show("Error loading program.\n" + ex.Message, "Basic4ppc",
					System.Windows.Forms.MessageBoxButtons.OK,
					System.Windows.Forms.MessageBoxIcon.Hand,
					System.Windows.Forms.MessageBoxDefaultButton.Button1);
			}
		}

		/// <summary>
		/// Sets nothing and returns the empty string, the same result every sub returns. The
		/// constructor still calls it between initialize and the start sub.
		/// </summary>
		private string _globals()
		{
			return "";
		}
	
		/// <summary>
		/// Attaches a sub, given by name, to an event of a control found by name in htControls.
		/// Controls that implement IEnhancedControl attach it themselves; anything else goes
		/// through CEnhancedObject along with its name. An unknown name gives null from the
		/// Hashtable, which fails the is test and so is passed to CEnhancedObject.
		/// </summary>
		private void AddRuntimeEvent(string name,string eventName,string subName)
		{
			if (htControls[name] is IEnhancedControl)
				((IEnhancedControl)htControls[name])
					.AddRunTimeEvent(eventName,subName);
			else
				CEnhancedObject.AddRunTimeEvent(htControls[name],
					name,eventName,subName);
		}
		/// <summary>
		/// Plain string equality, except that the empty string and 0 also count as equal in either
		/// order, following the rule that an empty numeric string means zero. Example: ("", "0")
		/// and ("0", "") are both true, while ("0", "0.0") is false because no number parsing is
		/// done.
		/// </summary>
		public bool CompareEqual(string lSide,string rSide)
		{
			return ((lSide == "" && rSide == "0") || (lSide == "0" && rSide == ""))
				|| lSide == rSide;
		}
		/// <summary>
		/// One-sided form of the rule: only an empty left side matches 0 on the right. Every
		/// comparison in the subs below calls this one with a fixed value on the right, and none of
		/// those values is 0, so in practice each call is plain case-sensitive equality.
		/// </summary>
		public bool LCompareEqual(string lSide,string rSide)
		{
			return (lSide == "" && rSide == "0")
				|| lSide == rSide;
		}
		/// <summary>
		/// Mirror of LCompareEqual: only 0 on the left matches an empty right side. Example: ("0",
		/// "") is true, while ("", "0") is false.
		/// </summary>
		public bool RCompareEqual(string lSide,string rSide)
		{
			return (lSide == "0" && rSide == "")
				|| lSide == rSide;
		}

		/// <summary>
		/// Reports an error from a sub and asks whether to go on. While the dialog is open, each
		/// timer in htControls that was running is stopped, so no tick handler runs while the user
		/// decides. Yes restarts exactly those timers and returns false; No sets quitFlag, closes
		/// the main form and returns true, leaving the timers stopped. No caller in this class
		/// reads the result.
		/// </summary>
		public bool ShowError(Exception ex,string subName)
		{
			// Many subs set a wait cursor before the work that can fail. Resetting it here keeps a
			// busy cursor from staying up over the dialog and after it.
			System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default;
			// Once the program is closing, later errors are dropped without a dialog and reported
			// as a request to stop.
			if (quitFlag)
				return true;

			// Records only the timers that this call stops, so timers that were already off stay
			// off when the user chooses to continue.
			System.Collections.ArrayList shutedDown = new System.Collections.ArrayList();
			
			foreach(System.Collections.DictionaryEntry entry in htControls)
			{
				object oj = entry.Value;
				if (oj is System.Windows.Forms.Timer)
				{
					if (((System.Windows.Forms.Timer)oj).Enabled)
					{
						((System.Windows.Forms.Timer)oj).Enabled = false;
						shutedDown.Add(oj);
					}
				}
			}
			
			if (System.Windows.Forms.MessageBox.Show("An error occurred on sub " 
				+ subName + ".\r\n\r\n" + ex.Message + "\r\nContinue?","Basic4ppc",
				System.Windows.Forms.MessageBoxButtons.YesNo,
				System.Windows.Forms.MessageBoxIcon.Error,
				System.Windows.Forms.MessageBoxDefaultButton.Button1) == System.Windows.Forms.DialogResult.No)
			{
				quitFlag = true;
				// Without a main form nothing is closed here, but the caller still gets true and
				// quitFlag stays set.
				if (mainForm != null)
					mainForm.Close();
				
				return true;
			}
			
			// Only the timers recorded above are restarted; a timer added to htControls while the
			// dialog was open is left as it is.
			foreach(System.Windows.Forms.Timer oj in shutedDown)
				oj.Enabled = true;
			
			return false;
		}

		/// <summary>
		/// Tears everything down in a fixed order: the htShemotAzamim table is cleared first, then
		/// every open stream is closed, then each control is closed or stopped and disposed.
		/// quitFlag is set before any of this, so an error raised during teardown goes through
		/// ShowError without a dialog.
		/// </summary>
		public void CloseProgram()
		{
			quitFlag = true;
			shownForm = null;
			
			//Clear Events
			if (CEnhancedObject.htShemotAzamim != null) 
				CEnhancedObject.htShemotAzamim.Clear();

			//Close Streams
			foreach(System.Collections.DictionaryEntry entry in htStreams)
				((IStream)entry.Value).Close();
			// Cleared only after the loop, because removing entries while a foreach is enumerating
			// a Hashtable would invalidate the enumerator.
			htStreams.Clear();
			foreach(System.Collections.DictionaryEntry entry in htControls)
			{
				object oj = entry.Value;
				// Every form except mainForm is closed, and running timers are stopped. The main
				// form is not closed here, but like any other entry it reaches the dispose step
				// below if it is IDisposable.
				if (oj is Dbasic.EnhancedControls.CEnhancedForm && 
					oj != mainForm)
					((Dbasic.EnhancedControls.CEnhancedForm)oj).Close();
				else if (oj is System.Windows.Forms.Timer)
					((System.Windows.Forms.Timer)oj).Enabled = false;

				// A control that throws while being disposed is skipped, so one failure does not
				// stop the remaining entries from being disposed.
				try{
					if (oj != null && oj is System.IDisposable)
						((System.IDisposable)oj).Dispose();
				}
				catch{}
			}
			// Cleared after the loop for the same enumeration reason. The forced collection that
			// follows then asks the runtime to collect the objects just released.
			htControls.Clear();
			System.GC.Collect();
			System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default;
		}

		//Subs
		private Dbasic.EnhancedControls.CEnhancedForm __main_form1;
		/// <summary>
		/// Menu items created by initialize. menu1 to menu4 are parents; menu5 to menu10 are the
		/// six prayer check items; menu11 to menu17 are the seven weekday check items; menu18 is
		/// Exit, menu19 Add to Calendar and menu20 Remove from Calendar.
		/// </summary>
		private Dbasic.EnhancedControls.CEnhancedMenu __main_menu1;
		private Dbasic.EnhancedControls.CEnhancedMenu __main_menu18;
		private Dbasic.EnhancedControls.CEnhancedMenu __main_menu19;
		private Dbasic.EnhancedControls.CEnhancedMenu __main_menu20;
		private Dbasic.EnhancedControls.CEnhancedMenu __main_menu2;
		private Dbasic.EnhancedControls.CEnhancedMenu __main_menu3;
		private Dbasic.EnhancedControls.CEnhancedMenu __main_menu5;
		private Dbasic.EnhancedControls.CEnhancedMenu __main_menu6;
		private Dbasic.EnhancedControls.CEnhancedMenu __main_menu7;
		private Dbasic.EnhancedControls.CEnhancedMenu __main_menu8;
		private Dbasic.EnhancedControls.CEnhancedMenu __main_menu9;
		private Dbasic.EnhancedControls.CEnhancedMenu __main_menu10;
		private Dbasic.EnhancedControls.CEnhancedMenu __main_menu4;
		private Dbasic.EnhancedControls.CEnhancedMenu __main_menu11;
		private Dbasic.EnhancedControls.CEnhancedMenu __main_menu12;
		private Dbasic.EnhancedControls.CEnhancedMenu __main_menu13;
		private Dbasic.EnhancedControls.CEnhancedMenu __main_menu14;
		private Dbasic.EnhancedControls.CEnhancedMenu __main_menu15;
		private Dbasic.EnhancedControls.CEnhancedMenu __main_menu16;
		private Dbasic.EnhancedControls.CEnhancedMenu __main_menu17;
		/// <summary>
		/// Replaced by a new instance for each appointment added, and its htControls entry is
		/// replaced along with it.
		/// </summary>
		private Email.Appointment __main_appointment;
		/// <summary>
		/// Replaced by a new collection opened on Appointments each time a sub touches the
		/// calendar, rather than kept open between calls.
		/// </summary>
		private Email.PimCollection __main_pimcol;
		private BinaryFile.BinaryFile __main_bin;
		/// <summary>
		/// Signature of every sub in this class: no arguments and a string result, which is empty
		/// in all of them. initialize wraps each sub in one of these for htSubs.
		/// </summary>
		public delegate string del0();
			/// <summary>
			/// Toggles the Tuesday check mark. Clearing it makes Add to Calendar skip every Tuesday
			/// row in its window. The new value stays in memory until Exit writes it to SlhDy.txt
			/// as Tus Yes or Tus No.
			/// </summary>
			private string __main_menu15_click()
			{
				try{
					// Checked.ToString gives True or False; lower-casing it with the fixed culture
					// yields true or false, so the boolean is tested through its text. The new
					// value comes from parsing a literal, which always gives the opposite of the
					// current state.
					if (LCompareEqual((__main_menu15.Checked.ToString(cul).ToLower(cul)),("true")))
					{
						__main_menu15.Checked = bool.Parse(("false").ToLower(cul));
					} else {
						__main_menu15.Checked = bool.Parse(("true").ToLower(cul));
					}
				}catch(Exception __ex){
					// A failure is reported through ShowError and the sub still returns the empty
					// string, as every sub here does whether it succeeds or not.
					ShowError(__ex,"__main_menu15_click");
					return "";
				}
				return "";
			}
	
		/// <summary>
		/// Signature for a sub taking one string argument and returning a string; no sub in this
		/// class is registered with it.
		/// </summary>
		public delegate string del1(string a);
			/// <summary>
			/// Toggles the Wednesday check mark. Add to Calendar tests it only for rows whose date
			/// falls on a Wednesday, and Exit saves it as Wed Yes or Wed No.
			/// </summary>
			private string __main_menu16_click()
			{
				try{
					if (LCompareEqual((__main_menu16.Checked.ToString(cul).ToLower(cul)),("true")))
					{
						__main_menu16.Checked = bool.Parse(("false").ToLower(cul));
					} else {
						__main_menu16.Checked = bool.Parse(("true").ToLower(cul));
					}
				}catch(Exception __ex){
					ShowError(__ex,"__main_menu16_click");
					return "";
				}
				return "";
			}
	
		/// <summary>
		/// Signature for a sub taking two string arguments and returning a string.
		/// </summary>
		public delegate string del2(string a,string b);
			/// <summary>
			/// Add to Calendar. Reads the annual data file, removes the appointments that earlier
			/// runs added, then adds one reminder appointment per checked prayer for each date in
			/// the window whose weekday is checked. The window runs from today to endDay inclusive,
			/// both tick counts for whole dates. Twelve header lines come first; the sixth names
			/// the location shown to the user, and the twelfth is never parsed because the loop
			/// reads a new line before parsing. The stream stays open under _main_c1 until the end
			/// or until the catch block closes it.
			/// </summary>
			private string __main_menu19_click()
			{
				// Every value is kept as a string: numbers are stored as en-US text and parsed
				// back with double.Parse, and an empty string is taken as 0 each time one is read
				// back.
				string rawLine = "";
				string header1 = "";
				string header2 = "";
				string header3 = "";
				string header4 = "";
				string header5 = "";
				string header6 = "";
				string header7 = "";
				string header8 = "";
				string header9 = "";
				string header10 = "";
				string header11 = "";
				string header12 = "";
				string line = "";
				string today = "";
				string dayCount = "";
				string daysLeft = "";
				string endDay = "";
				string number = "";
				string length = "";
				string location = "";
				string entry = "";
				string index = "";
				string datePart = "";
				string entryDate = "";
				string weekday = "";
				string fajr = "";
				string sunrise = "";
				string zuhr = "";
				string asr = "";
				string maghrib = "";
				string isha = "";
				string amPm = "";
				string amPmLength = "";
				string hour = "";
				// cut holds the position where a field's text ends; the rest of the string from
				// there on is removed to isolate the field.
				int cut;
				System.DateTime time;
				try{
					// The file is looked up next to the program in b4pdir. When it is missing,
					// only the message in the else branch is shown and the calendar is left
					// untouched.
					if (LCompareEqual((System.IO.File.Exists(System.IO.Path.Combine(b4pdir, "Pocket_Salah_Annual.txt")).ToString(cul).ToLower(cul)),("true")))
					{
						// bool.Parse of the literal true always selects the wait cursor; it is put
						// back at the end of this branch, or by ShowError on failure.
						System.Windows.Forms.Cursor.Current = bool.Parse(("true").ToLower(cul)) ? System.Windows.Forms.Cursors.WaitCursor : System.Windows.Forms.Cursors.Default;
						time = System.DateTime.Now;
						// Formatting the current moment with the date-only pattern drops the time
						// of day, and DateTimeParse turns the text back into a number that the
						// code then uses as ticks. Example: a run at 14:20 leaves today holding
						// the ticks for midnight at the start of the same day.
						today = new System.DateTime((long)(double)time.Ticks).ToString(dateFormat, cul);
						today = this.Other.DateTimeParse(today,dateFormat).ToString(cul);
						// Nine days after today, so the window holds up to ten dates, counting
						// today itself.
						dayCount = ("9");
						// DayOfYear counts from 1 for the first of January, so the last day of the
						// year is 365, or 366 in a leap year.
						number = new System.DateTime((long)(today == "" ? 0 : double.Parse(today,cul))).DayOfYear.ToString(cul);
						// Near the end of the year the window is shortened so that endDay stays at
						// or before day 365. Example: on day 362, daysLeft is 3, which is less
						// than 9, so dayCount becomes 3 and the window covers days 362 to 365. On
						// day 356, daysLeft is 9, not less than 9, so the window stays at ten
						// dates; on day 355 this branch is skipped entirely.
						if (((number == "" ? 0 : double.Parse(number,cul)) > 355))
						{
							daysLeft = ((365 - ((number == "" ? 0 : double.Parse(number,cul)))).ToString(cul));
							if (((daysLeft == "" ? 0 : double.Parse(daysLeft,cul)) < (dayCount == "" ? 0 : double.Parse(dayCount,cul))))
								dayCount = (daysLeft);
						}
						// A negative value is only reached on day 366 of a leap year: daysLeft is
						// -1, which is below 9, and this clamps it to 0 so the window is today
						// alone.
						if (((dayCount == "" ? 0 : double.Parse(dayCount,cul)) < 0))
							dayCount = ("0");
						// endDay is today plus dayCount whole days, in ticks; AddYears(0) and
						// AddMonths(0) leave the date unchanged. Example: with dayCount 9, rows
						// dated from today through nine days later fall inside the window.
						endDay = new System.DateTime((long)(today == "" ? 0 : double.Parse(today,cul))).AddYears(0).AddMonths(0).AddDays(dayCount == "" ? 0 : double.Parse(dayCount,cul)).Ticks.ToString(cul);
						// Opened under the shared key _main_c1. If an earlier sub left that key
						// behind, Hashtable.Add throws here and the catch block closes and removes
						// the old stream before reporting, so the next run can open the file
						// again.
						htStreams.Add("_main_c1", new CStreamReader(System.IO.Path.Combine(b4pdir, "Pocket_Salah_Annual.txt"),System.Text.Encoding.UTF8   ));
						{string read = (((System.IO.StreamReader)htStreams["_main_c1"]).ReadLine());
						header1 = read;
						line = (read == null ? ("@eof@") : header1);}
						{string read = (((System.IO.StreamReader)htStreams["_main_c1"]).ReadLine());
						header2 = read;
						line = (read == null ? ("@eof@") : header2);}
						{string read = (((System.IO.StreamReader)htStreams["_main_c1"]).ReadLine());
						header3 = read;
						line = (read == null ? ("@eof@") : header3);}
						{string read = (((System.IO.StreamReader)htStreams["_main_c1"]).ReadLine());
						header4 = read;
						line = (read == null ? ("@eof@") : header4);}
						{string read = (((System.IO.StreamReader)htStreams["_main_c1"]).ReadLine());
						header5 = read;
						line = (read == null ? ("@eof@") : header5);}
						{string read = (((System.IO.StreamReader)htStreams["_main_c1"]).ReadLine());
						header6 = read;
						line = (read == null ? ("@eof@") : header6);}
						length = (line.Length.ToString(cul));
						// Finds the word for followed by a space in the sixth line and keeps
						// everything after it as the location. Example: if for starts at index 10,
						// Remove drops 14 characters. Without a match IndexOf gives -1, and Remove
						// then drops only the first three characters.
						location = (line.IndexOf("for ", 0).ToString(cul));
						location = line.Remove(0, (int)((location == "" ? 0 : double.Parse(location,cul)) + 4));
						// Only an OK button is offered, so the user cannot cancel from this
						// dialog. Nothing in the calendar has changed yet at this point.
						System.Windows.Forms.MessageBox.Show("Please note that all the Salah data already in the calendar going to be removed, and the Salah data for  (" + location + ")  going to be added as you requested. This may take more than one minute to complete, so please press OK when you are ready","Note",
							System.Windows.Forms.MessageBoxButtons.OK,
							System.Windows.Forms.MessageBoxIcon.Asterisk,
							System.Windows.Forms.MessageBoxDefaultButton.Button1);
						{string read = (((System.IO.StreamReader)htStreams["_main_c1"]).ReadLine());
						header7 = read;
						line = (read == null ? ("@eof@") : header7);}
						{string read = (((System.IO.StreamReader)htStreams["_main_c1"]).ReadLine());
						header8 = read;
						line = (read == null ? ("@eof@") : header8);}
						{string read = (((System.IO.StreamReader)htStreams["_main_c1"]).ReadLine());
						header9 = read;
						line = (read == null ? ("@eof@") : header9);}
						{string read = (((System.IO.StreamReader)htStreams["_main_c1"]).ReadLine());
						header10 = read;
						line = (read == null ? ("@eof@") : header10);}
						{string read = (((System.IO.StreamReader)htStreams["_main_c1"]).ReadLine());
						header11 = read;
						line = (read == null ? ("@eof@") : header11);}
						{string read = (((System.IO.StreamReader)htStreams["_main_c1"]).ReadLine());
						header12 = read;
						line = (read == null ? ("@eof@") : header12);}
						// Old appointments are stripped only after all twelve header lines are
						// read and the user has been warned. If the removal fails, its own handler
						// reports the error and returns normally, so adding still goes ahead from
						// here.
						__main_delete_old_data();
						// Loops until the sentinel. The next line is read at the top of each pass,
						// so the twelfth header line is never parsed, and the final pass sees
						// @eof@, whose length of 5 is not 76, so it is ignored just before the
						// loop ends. A data line reading exactly @eof@ would also stop the loop.
						while ((!LCompareEqual(line,("@eof@"))))
						{
							{string read = (((System.IO.StreamReader)htStreams["_main_c1"]).ReadLine());
							rawLine = read;
							line = (read == null ? ("@eof@") : rawLine);}
							entry = (line);
							// Blank lines are skipped here; all other lines still have to pass the
							// length test below.
							if ((!LCompareEqual(entry,(""))))
							{
								length = (entry.Length.ToString(cul));
								index = (entry.IndexOf("   ", 0).ToString(cul));
								// Only rows of exactly 76 characters are parsed. That length
								// matches a ten-character date, three spaces, then six
								// eight-character times such as 05:30 AM, each pair separated by
								// three spaces: 10 + 3 + 6 x 8 + 5 x 3 = 76. Any other length is
								// skipped without a message.
								if (LCompareEqual(length,("76")))
								{
									// index is where the first run of three spaces starts, which
									// is 10 for such a row, so datePart keeps the first ten
									// characters, the date alone.
									cut = (int)(index == "" ? 0 : double.Parse(index,cul));
									datePart = entry.Remove(cut, (int)((length == "" ? 0 : double.Parse(length,cul)) - cut));
									// Parsed with the same MM/dd/yyyy pattern as today, so
									// entryDate is also the tick count of a midnight and the two
									// compare as whole dates.
									entryDate = this.Other.DateTimeParse(datePart,dateFormat).ToString(cul);
									// DayOfWeek.ToString gives the English day name whatever the
									// culture, which is what the Sunday to Saturday tests below
									// compare against.
									weekday = new System.DateTime((long)(entryDate == "" ? 0 : double.Parse(entryDate,cul))).DayOfWeek.ToString();
									// Drops the date and its three spaces, so the first time field
									// now starts at position 0.
									number = ((index == "" ? 0 : double.Parse(index,cul))+3).ToString(cul);
									entry = entry.Remove(0, (int)(number == "" ? 0 : double.Parse(number,cul)));
									// Both bounds are inclusive and compare tick counts of whole
									// dates, so today's row is still included when the program
									// runs late in the day.
									if (((entryDate == "" ? 0 : double.Parse(entryDate,cul)) >= (today == "" ? 0 : double.Parse(today,cul))))
									{
										if (((entryDate == "" ? 0 : double.Parse(entryDate,cul)) <= (endDay == "" ? 0 : double.Parse(endDay,cul))))
										{
											//Fajr
											length = entry.Length.ToString(cul);
											// Each of the six time fields is taken apart the same
											// way: the text before the first space is the time,
											// parsed with HH:mm; characters 6 and 7 hold AM or PM;
											// the first two characters are the hour. Example: for
											// 05:30 AM, index is 5, fajr parses 05:30, amPm is AM
											// and hour is 05.
											index = entry.IndexOf(" ", 0).ToString(cul);
											cut = (int)(index == "" ? 0 : double.Parse(index,cul));
											// Keeps only the characters before the space, so the
											// time text goes to DateTimeParse without its marker.
											fajr = entry.Remove(cut, (int)((length == "" ? 0 : double.Parse(length,cul)) - cut));
											fajr = this.Other.DateTimeParse(fajr,timeFormat).ToString(cul);
											// Removing the first six characters puts the marker at
											// the start of the string, and the following Remove
											// keeps just its two letters.
											amPm = entry.Remove(0, 6);
											amPmLength = amPm.Length.ToString(cul);
											amPm = amPm.Remove(2, (int)((amPmLength == "" ? 0 : double.Parse(amPmLength,cul)) - 2));
											// The hour is read from the text rather than from the
											// parsed time, so that 12 can be picked out for the
											// midnight and noon cases.
											hour = entry.Remove(2, (int)((length == "" ? 0 : double.Parse(length,cul)) - 2));
											time = new System.DateTime((long)(fajr == "" ? 0 : double.Parse(fajr,cul)));
											// Converts 12-hour time to 24-hour: 12:xx AM becomes
											// 00:xx by subtracting 12 hours, any PM hour other
											// than 12 gains 12 hours, and 12:xx PM and other AM
											// hours stay as parsed. Any marker other than AM is
											// treated as PM. Example: 01:15 PM parses as 01:15 and
											// becomes 13:15.
											if (LCompareEqual(amPm,("AM")))
											{
												if (LCompareEqual(hour,("12")))
													time = time.AddHours(-12);
											}
											else if (!LCompareEqual(hour,("12")))
												time = time.AddHours(12);
											// The appointment is placed 15 minutes ahead of the
											// listed time, in line with its subject text. Example:
											// 05:30 AM becomes an appointment at 05:15.
											time = time.AddMinutes(-15).AddSeconds(0);
											fajr = time.Ticks.ToString(cul);
											// Advances past this field: the space at index 5 plus
											// 6 skips the eight-character time and the three
											// separator spaces, 11 characters in all, so the next
											// time starts at position 0.
											number = ((index == "" ? 0 : double.Parse(index,cul))+6).ToString(cul);
											entry = entry.Remove(0, (int)(number == "" ? 0 : double.Parse(number,cul)));
											//Sunrise
											length = entry.Length.ToString(cul);
											// Sunrise, the second field, goes through the same
											// steps with the same 15-minute lead, and its
											// appointment carries the subject 15 minutes to
											// Sunrise.
											index = entry.IndexOf(" ", 0).ToString(cul);
											cut = (int)(index == "" ? 0 : double.Parse(index,cul));
											sunrise = entry.Remove(cut, (int)((length == "" ? 0 : double.Parse(length,cul)) - cut));
											sunrise = this.Other.DateTimeParse(sunrise,timeFormat).ToString(cul);
											amPm = entry.Remove(0, 6);
											amPmLength = amPm.Length.ToString(cul);
											amPm = amPm.Remove(2, (int)((amPmLength == "" ? 0 : double.Parse(amPmLength,cul)) - 2));
											hour = entry.Remove(2, (int)((length == "" ? 0 : double.Parse(length,cul)) - 2));
											time = new System.DateTime((long)(sunrise == "" ? 0 : double.Parse(sunrise,cul)));
											if (LCompareEqual(amPm,("AM")))
											{
												if (LCompareEqual(hour,("12")))
													time = time.AddHours(-12);
											}
											else if (!LCompareEqual(hour,("12")))
												time = time.AddHours(12);
											// Same 15-minute lead as Fajr; the shifted sunrise is
											// kept as ticks until the weekday blocks use it.
											time = time.AddMinutes(-15).AddSeconds(0);
											sunrise = time.Ticks.ToString(cul);
											number = ((index == "" ? 0 : double.Parse(index,cul))+6).ToString(cul);
											entry = entry.Remove(0, (int)(number == "" ? 0 : double.Parse(number,cul)));
											//Zuhr
											length = entry.Length.ToString(cul);
											// Zuhr, the third field, follows the same steps.
											// Example: a listed 12:45 PM stays 12:45, because PM
											// with hour 12 adds nothing, and after the lead it
											// becomes 12:30.
											index = entry.IndexOf(" ", 0).ToString(cul);
											cut = (int)(index == "" ? 0 : double.Parse(index,cul));
											zuhr = entry.Remove(cut, (int)((length == "" ? 0 : double.Parse(length,cul)) - cut));
											zuhr = this.Other.DateTimeParse(zuhr,timeFormat).ToString(cul);
											amPm = entry.Remove(0, 6);
											amPmLength = amPm.Length.ToString(cul);
											amPm = amPm.Remove(2, (int)((amPmLength == "" ? 0 : double.Parse(amPmLength,cul)) - 2));
											hour = entry.Remove(2, (int)((length == "" ? 0 : double.Parse(length,cul)) - 2));
											time = new System.DateTime((long)(zuhr == "" ? 0 : double.Parse(zuhr,cul)));
											if (LCompareEqual(amPm,("AM")))
											{
												if (LCompareEqual(hour,("12")))
													time = time.AddHours(-12);
											}
											else if (!LCompareEqual(hour,("12")))
												time = time.AddHours(12);
											time = time.AddMinutes(-15).AddSeconds(0);
											zuhr = time.Ticks.ToString(cul);
											number = ((index == "" ? 0 : double.Parse(index,cul))+6).ToString(cul);
											entry = entry.Remove(0, (int)(number == "" ? 0 : double.Parse(number,cul)));
											//Asr
											length = entry.Length.ToString(cul);
											// Asr, the fourth field, again uses the 15-minute
											// lead, and its text is removed afterwards the same
											// way.
											index = entry.IndexOf(" ", 0).ToString(cul);
											cut = (int)(index == "" ? 0 : double.Parse(index,cul));
											asr = entry.Remove(cut, (int)((length == "" ? 0 : double.Parse(length,cul)) - cut));
											asr = this.Other.DateTimeParse(asr,timeFormat).ToString(cul);
											amPm = entry.Remove(0, 6);
											amPmLength = amPm.Length.ToString(cul);
											amPm = amPm.Remove(2, (int)((amPmLength == "" ? 0 : double.Parse(amPmLength,cul)) - 2));
											hour = entry.Remove(2, (int)((length == "" ? 0 : double.Parse(length,cul)) - 2));
											time = new System.DateTime((long)(asr == "" ? 0 : double.Parse(asr,cul)));
											if (LCompareEqual(amPm,("AM")))
											{
												if (LCompareEqual(hour,("12")))
													time = time.AddHours(-12);
											}
											else if (!LCompareEqual(hour,("12")))
												time = time.AddHours(12);
											time = time.AddMinutes(-15).AddSeconds(0);
											asr = time.Ticks.ToString(cul);
											number = ((index == "" ? 0 : double.Parse(index,cul))+6).ToString(cul);
											entry = entry.Remove(0, (int)(number == "" ? 0 : double.Parse(number,cul)));
											//Maghrib
											length = entry.Length.ToString(cul);
											// Maghrib, the fifth field, is parsed like the others,
											// but its lead is larger; see the AddMinutes(-30)
											// below.
											index = entry.IndexOf(" ", 0).ToString(cul);
											cut = (int)(index == "" ? 0 : double.Parse(index,cul));
											maghrib = entry.Remove(cut, (int)((length == "" ? 0 : double.Parse(length,cul)) - cut));
											maghrib = this.Other.DateTimeParse(maghrib,timeFormat).ToString(cul);
											amPm = entry.Remove(0, 6);
											amPmLength = amPm.Length.ToString(cul);
											amPm = amPm.Remove(2, (int)((amPmLength == "" ? 0 : double.Parse(amPmLength,cul)) - 2));
											hour = entry.Remove(2, (int)((length == "" ? 0 : double.Parse(length,cul)) - 2));
											time = new System.DateTime((long)(maghrib == "" ? 0 : double.Parse(maghrib,cul)));
											if (LCompareEqual(amPm,("AM")))
											{
												if (LCompareEqual(hour,("12")))
													time = time.AddHours(-12);
											}
											else if (!LCompareEqual(hour,("12")))
												time = time.AddHours(12);
											// Maghrib alone gets a 30-minute lead, in line with
											// its 30 minutes to Maghrib subject. Example: 06:40 PM
											// becomes 18:40, then 18:10.
											time = time.AddMinutes(-30).AddSeconds(0);
											maghrib = time.Ticks.ToString(cul);
											number = ((index == "" ? 0 : double.Parse(index,cul))+6).ToString(cul);
											entry = entry.Remove(0, (int)(number == "" ? 0 : double.Parse(number,cul)));
											//Isha
											length = entry.Length.ToString(cul);
											// Isha is the sixth and last field, so the string is
											// not advanced after it.
											index = entry.IndexOf(" ", 0).ToString(cul);
											cut = (int)(index == "" ? 0 : double.Parse(index,cul));
											isha = entry.Remove(cut, (int)((length == "" ? 0 : double.Parse(length,cul)) - cut));
											isha = this.Other.DateTimeParse(isha,timeFormat).ToString(cul);
											amPm = entry.Remove(0, 6);
											amPmLength = amPm.Length.ToString(cul);
											amPm = amPm.Remove(2, (int)((amPmLength == "" ? 0 : double.Parse(amPmLength,cul)) - 2));
											hour = entry.Remove(2, (int)((length == "" ? 0 : double.Parse(length,cul)) - 2));
											time = new System.DateTime((long)(isha == "" ? 0 : double.Parse(isha,cul)));
											if (LCompareEqual(amPm,("AM")))
											{
												if (LCompareEqual(hour,("12")))
													time = time.AddHours(-12);
											}
											else if (!LCompareEqual(hour,("12")))
												time = time.AddHours(12);
											time = time.AddMinutes(-15).AddSeconds(0);
											isha = time.Ticks.ToString(cul);

											// The seven weekday blocks below differ only in the
											// check item they test: Sunday menu13, Monday menu14,
											// Tuesday menu15, Wednesday menu16, Thursday menu17,
											// Friday menu11, Saturday menu12. Inside each, menu5
											// to menu10 select Fajr, Sunrise, Zuhr, Asr, Maghrib
											// and Isha, in that order.
											if (LCompareEqual(weekday,("Sunday")))
											{
												// An unchecked Sunday skips the whole row, whatever
												// the prayer marks say.
												if (LCompareEqual((__main_menu13.Checked.ToString(cul).ToLower(cul)),("true")))
												{
													// For each checked prayer, a new collection and a
													// new appointment are made for this one entry.
													if (LCompareEqual((__main_menu5.Checked.ToString(cul).ToLower(cul)),("true")))
													{
														// The old htControls entry is removed first because
														// Hashtable.Add would throw on the name already
														// present. htShemotAzamim is keyed by the object
														// itself, and the Contains test keeps its Add from
														// throwing on an instance that is already there.
														htControls.Remove("__main_pimcol");
														__main_pimcol = new Email.PimCollection("Appointments");
														htControls.Add("__main_pimcol", __main_pimcol);
														if (!CEnhancedObject.htShemotAzamim.Contains(__main_pimcol))
															CEnhancedObject.htShemotAzamim.Add(__main_pimcol, "__main_pimcol");
														htControls.Remove("__main_appointment");
														__main_appointment = new Email.Appointment();
														htControls.Add("__main_appointment", __main_appointment);
														if (!CEnhancedObject.htShemotAzamim.Contains(__main_appointment))
															CEnhancedObject.htShemotAzamim.Add(__main_appointment, "__main_appointment");
														// CreateNew is called before any field is set; the
														// finished item is handed to the collection through
														// Value at the end of the block.
														__main_appointment.CreateNew();
														// This subject text is also what the removal loops
														// search for. Changing it here without changing
														// those loops leaves appointments that neither
														// Remove from Calendar nor the next Add to Calendar
														// can find.
														__main_appointment.Subject = "15 minutes to Fajr";
														__main_appointment.Duration = 10;
														// A reminder offset of 0 fires at Start, which
														// already sits 15 minutes before the listed time;
														// Duration is set to 10 and the category to Private.
														__main_appointment.ReminderMinutesBeforeStart = 0;
														__main_appointment.Categories = "Private";
														__main_appointment.ReminderSet = bool.Parse(("true").ToLower(cul));
														// % binds tighter than +, so only fajr is reduced
														// modulo 864,000,000,000, the number of ticks in a
														// day, leaving its time of day, which is then added
														// to the midnight ticks of entryDate. Example: a
														// fajr of 05:15 contributes 189,000,000,000 ticks,
														// so Start is 05:15 on the row's date.
														__main_appointment.Start = (long)((entryDate == "" ? 0 : double.Parse(entryDate,cul)) + (fajr == "" ? 0 : double.Parse(fajr,cul)) % 864000000000d);
														// Each appointment goes into its own freshly opened
														// collection, so nothing carries over from the
														// collection made in the previous block.
														__main_pimcol.AddItem(__main_appointment.Value);
													}
													// Sunrise on a Sunday, governed by menu6; Start
													// combines the row's date with the shifted sunrise
													// time in the same way.
													if (LCompareEqual((__main_menu6.Checked.ToString(cul).ToLower(cul)),("true")))
													{
														htControls.Remove("__main_pimcol");
														__main_pimcol = new Email.PimCollection("Appointments");
														htControls.Add("__main_pimcol", __main_pimcol);
														if (!CEnhancedObject.htShemotAzamim.Contains(__main_pimcol))
															CEnhancedObject.htShemotAzamim.Add(__main_pimcol, "__main_pimcol");
														htControls.Remove("__main_appointment");
														__main_appointment = new Email.Appointment();
														htControls.Add("__main_appointment", __main_appointment);
														if (!CEnhancedObject.htShemotAzamim.Contains(__main_appointment))
															CEnhancedObject.htShemotAzamim.Add(__main_appointment, "__main_appointment");
														__main_appointment.CreateNew();
														__main_appointment.Subject = "15 minutes to Sunrise";
														__main_appointment.Duration = 10;
														__main_appointment.ReminderMinutesBeforeStart = 0;
														__main_appointment.Categories = "Private";
														__main_appointment.ReminderSet = bool.Parse(("true").ToLower(cul));
														__main_appointment.Start = (long)((entryDate == "" ? 0 : double.Parse(entryDate,cul)) + (sunrise == "" ? 0 : double.Parse(sunrise,cul)) % 864000000000d);
														__main_pimcol.AddItem(__main_appointment.Value);
													}
													// Zuhr on a Sunday, governed by menu7.
													if (LCompareEqual((__main_menu7.Checked.ToString(cul).ToLower(cul)),("true")))
													{
														htControls.Remove("__main_pimcol");
														__main_pimcol = new Email.PimCollection("Appointments");
														htControls.Add("__main_pimcol", __main_pimcol);
														if (!CEnhancedObject.htShemotAzamim.Contains(__main_pimcol))
															CEnhancedObject.htShemotAzamim.Add(__main_pimcol, "__main_pimcol");
														htControls.Remove("__main_appointment");
														__main_appointment = new Email.Appointment();
														htControls.Add("__main_appointment", __main_appointment);
														if (!CEnhancedObject.htShemotAzamim.Contains(__main_appointment))
															CEnhancedObject.htShemotAzamim.Add(__main_appointment, "__main_appointment");
														__main_appointment.CreateNew();
														__main_appointment.Subject = "15 minutes to Zuhr";
														__main_appointment.Duration = 10;
														__main_appointment.ReminderMinutesBeforeStart = 0;
														__main_appointment.Categories = "Private";
														__main_appointment.ReminderSet = bool.Parse(("true").ToLower(cul));
														__main_appointment.Start = (long)((entryDate == "" ? 0 : double.Parse(entryDate,cul)) + (zuhr == "" ? 0 : double.Parse(zuhr,cul)) % 864000000000d);
														__main_pimcol.AddItem(__main_appointment.Value);
													}
													// Asr on a Sunday, governed by menu8.
													if (LCompareEqual((__main_menu8.Checked.ToString(cul).ToLower(cul)),("true")))
													{
														htControls.Remove("__main_pimcol");
														__main_pimcol = new Email.PimCollection("Appointments");
														htControls.Add("__main_pimcol", __main_pimcol);
														if (!CEnhancedObject.htShemotAzamim.Contains(__main_pimcol))
															CEnhancedObject.htShemotAzamim.Add(__main_pimcol, "__main_pimcol");
														htControls.Remove("__main_appointment");
														__main_appointment = new Email.Appointment();
														htControls.Add("__main_appointment", __main_appointment);
														if (!CEnhancedObject.htShemotAzamim.Contains(__main_appointment))
															CEnhancedObject.htShemotAzamim.Add(__main_appointment, "__main_appointment");
														__main_appointment.CreateNew();
														__main_appointment.Subject = "15 minutes to Asr";
														__main_appointment.Duration = 10;
														__main_appointment.ReminderMinutesBeforeStart = 0;
														__main_appointment.Categories = "Private";
														__main_appointment.ReminderSet = bool.Parse(("true").ToLower(cul));
														__main_appointment.Start = (long)((entryDate == "" ? 0 : double.Parse(entryDate,cul)) + (asr == "" ? 0 : double.Parse(asr,cul)) % 864000000000d);
														__main_pimcol.AddItem(__main_appointment.Value);
													}
													// Maghrib on a Sunday, governed by menu9; its
													// subject says 30 minutes, matching the larger lead
													// applied while parsing.
													if (LCompareEqual((__main_menu9.Checked.ToString(cul).ToLower(cul)),("true")))
													{
														htControls.Remove("__main_pimcol");
														__main_pimcol = new Email.PimCollection("Appointments");
														htControls.Add("__main_pimcol", __main_pimcol);
														if (!CEnhancedObject.htShemotAzamim.Contains(__main_pimcol))
															CEnhancedObject.htShemotAzamim.Add(__main_pimcol, "__main_pimcol");
														htControls.Remove("__main_appointment");
														__main_appointment = new Email.Appointment();
														htControls.Add("__main_appointment", __main_appointment);
														if (!CEnhancedObject.htShemotAzamim.Contains(__main_appointment))
															CEnhancedObject.htShemotAzamim.Add(__main_appointment, "__main_appointment");
														__main_appointment.CreateNew();
														__main_appointment.Subject = "30 minutes to Maghrib";
														__main_appointment.Duration = 10;
														__main_appointment.ReminderMinutesBeforeStart = 0;
														__main_appointment.Categories = "Private";
														__main_appointment.ReminderSet = bool.Parse(("true").ToLower(cul));
														__main_appointment.Start = (long)((entryDate == "" ? 0 : double.Parse(entryDate,cul)) + (maghrib == "" ? 0 : double.Parse(maghrib,cul)) % 864000000000d);
														__main_pimcol.AddItem(__main_appointment.Value);
													}
													// Isha on a Sunday, governed by menu10, the last of
													// the six prayer items.
													if (LCompareEqual((__main_menu10.Checked.ToString(cul).ToLower(cul)),("true")))
													{
														htControls.Remove("__main_pimcol");
														__main_pimcol = new Email.PimCollection("Appointments");
														htControls.Add("__main_pimcol", __main_pimcol);
														if (!CEnhancedObject.htShemotAzamim.Contains(__main_pimcol))
															CEnhancedObject.htShemotAzamim.Add(__main_pimcol, "__main_pimcol");
														htControls.Remove("__main_appointment");
														__main_appointment = new Email.Appointment();
														htControls.Add("__main_appointment", __main_appointment);
														if (!CEnhancedObject.htShemotAzamim.Contains(__main_appointment))
															CEnhancedObject.htShemotAzamim.Add(__main_appointment, "__main_appointment");
														__main_appointment.CreateNew();
														__main_appointment.Subject = "15 minutes to Isha";
														__main_appointment.Duration = 10;
														__main_appointment.ReminderMinutesBeforeStart = 0;
														__main_appointment.Categories = "Private";
														__main_appointment.ReminderSet = bool.Parse(("true").ToLower(cul));
														__main_appointment.Start = (long)((entryDate == "" ? 0 : double.Parse(entryDate,cul)) + (isha == "" ? 0 : double.Parse(isha,cul)) % 864000000000d);
														__main_pimcol.AddItem(__main_appointment.Value);
													}
												}
											}
											// Monday is governed by menu14; the six prayer blocks
											// inside mirror the Sunday ones exactly, apart from
											// the day mark tested.
											if (LCompareEqual(weekday,("Monday")))
											{
												// With several prayer marks checked, a single Monday
												// row adds up to six appointments, one per checked
												// prayer, each in its own collection.
												if (LCompareEqual((__main_menu14.Checked.ToString(cul).ToLower(cul)),("true")))
												{
													// The prayer marks are read again for every row, so
													// a change made while this sub runs could not reach
													// them; they are fixed for the whole run.
													if (LCompareEqual((__main_menu5.Checked.ToString(cul).ToLower(cul)),("true")))
													{
														htControls.Remove("__main_pimcol");
														__main_pimcol = new Email.PimCollection("Appointments");
														htControls.Add("__main_pimcol", __main_pimcol);
														if (!CEnhancedObject.htShemotAzamim.Contains(__main_pimcol))
															CEnhancedObject.htShemotAzamim.Add(__main_pimcol, "__main_pimcol");
														htControls.Remove("__main_appointment");
														__main_appointment = new Email.Appointment();
														htControls.Add("__main_appointment", __main_appointment);
														if (!CEnhancedObject.htShemotAzamim.Contains(__main_appointment))
															CEnhancedObject.htShemotAzamim.Add(__main_appointment, "__main_appointment");
														__main_appointment.CreateNew();
														__main_appointment.Subject = "15 minutes to Fajr";
														__main_appointment.Duration = 10;
														__main_appointment.ReminderMinutesBeforeStart = 0;
														__main_appointment.Categories = "Private";
														__main_appointment.ReminderSet = bool.Parse(("true").ToLower(cul));
														__main_appointment.Start = (long)((entryDate == "" ? 0 : double.Parse(entryDate,cul)) + (fajr == "" ? 0 : double.Parse(fajr,cul)) % 864000000000d);
														__main_pimcol.AddItem(__main_appointment.Value);
													}
													if (LCompareEqual((__main_menu6.Checked.ToString(cul).ToLower(cul)),("true")))
													{
														htControls.Remove("__main_pimcol");
														__main_pimcol = new Email.PimCollection("Appointments");
														htControls.Add("__main_pimcol", __main_pimcol);
														if (!CEnhancedObject.htShemotAzamim.Contains(__main_pimcol))
															CEnhancedObject.htShemotAzamim.Add(__main_pimcol, "__main_pimcol");
														htControls.Remove("__main_appointment");
														__main_appointment = new Email.Appointment();
														htControls.Add("__main_appointment", __main_appointment);
														if (!CEnhancedObject.htShemotAzamim.Contains(__main_appointment))
															CEnhancedObject.htShemotAzamim.Add(__main_appointment, "__main_appointment");
														__main_appointment.CreateNew();
														__main_appointment.Subject = "15 minutes to Sunrise";
														__main_appointment.Duration = 10;
														__main_appointment.ReminderMinutesBeforeStart = 0;
														__main_appointment.Categories = "Private";
														__main_appointment.ReminderSet = bool.Parse(("true").ToLower(cul));
														__main_appointment.Start = (long)((entryDate == "" ? 0 : double.Parse(entryDate,cul)) + (sunrise == "" ? 0 : double.Parse(sunrise,cul)) % 864000000000d);
														__main_pimcol.AddItem(__main_appointment.Value);
													}
													if (LCompareEqual((__main_menu7.Checked.ToString(cul).ToLower(cul)),("true")))
													{
														htControls.Remove("__main_pimcol");
														__main_pimcol = new Email.PimCollection("Appointments");
														htControls.Add("__main_pimcol", __main_pimcol);
														if (!CEnhancedObject.htShemotAzamim.Contains(__main_pimcol))
															CEnhancedObject.htShemotAzamim.Add(__main_pimcol, "__main_pimcol");
														htControls.Remove("__main_appointment");
														__main_appointment = new Email.Appointment();
														htControls.Add("__main_appointment", __main_appointment);
														if (!CEnhancedObject.htShemotAzamim.Contains(__main_appointment))
															CEnhancedObject.htShemotAzamim.Add(__main_appointment, "__main_appointment");
														__main_appointment.CreateNew();
														__main_appointment.Subject = "15 minutes to Zuhr";
														__main_appointment.Duration = 10;
														__main_appointment.ReminderMinutesBeforeStart = 0;
														__main_appointment.Categories = "Private";
														__main_appointment.ReminderSet = bool.Parse(("true").ToLower(cul));
														__main_appointment.Start = (long)((entryDate == "" ? 0 : double.Parse(entryDate,cul)) + (zuhr == "" ? 0 : double.Parse(zuhr,cul)) % 864000000000d);
														__main_pimcol.AddItem(__main_appointment.Value);
													}
													if (LCompareEqual((__main_menu8.Checked.ToString(cul).ToLower(cul)),("true")))
													{
														htControls.Remove("__main_pimcol");
														__main_pimcol = new Email.PimCollection("Appointments");
														htControls.Add("__main_pimcol", __main_pimcol);
														if (!CEnhancedObject.htShemotAzamim.Contains(__main_pimcol))
															CEnhancedObject.htShemotAzamim.Add(__main_pimcol, "__main_pimcol");
														htControls.Remove("__main_appointment");
														__main_appointment = new Email.Appointment();
														htControls.Add("__main_appointment", __main_appointment);
														if (!CEnhancedObject.htShemotAzamim.Contains(__main_appointment))
															CEnhancedObject.htShemotAzamim.Add(__main_appointment, "__main_appointment");
														__main_appointment.CreateNew();
														__main_appointment.Subject = "15 minutes to Asr";
														__main_appointment.Duration = 10;
														__main_appointment.ReminderMinutesBeforeStart = 0;
														__main_appointment.Categories = "Private";
														__main_appointment.ReminderSet = bool.Parse(("true").ToLower(cul));
														__main_appointment.Start = (long)((entryDate == "" ? 0 : double.Parse(entryDate,cul)) + (asr == "" ? 0 : double.Parse(asr,cul)) % 864000000000d);
														__main_pimcol.AddItem(__main_appointment.Value);
													}
													if (LCompareEqual((__main_menu9.Checked.ToString(cul).ToLower(cul)),("true")))
													{
														htControls.Remove("__main_pimcol");
														__main_pimcol = new Email.PimCollection("Appointments");
														htControls.Add("__main_pimcol", __main_pimcol);
														if (!CEnhancedObject.htShemotAzamim.Contains(__main_pimcol))
															CEnhancedObject.htShemotAzamim.Add(__main_pimcol, "__main_pimcol");
														htControls.Remove("__main_appointment");
														__main_appointment = new Email.Appointment();
														htControls.Add("__main_appointment", __main_appointment);
														if (!CEnhancedObject.htShemotAzamim.Contains(__main_appointment))
															CEnhancedObject.htShemotAzamim.Add(__main_appointment, "__main_appointment");
														__main_appointment.CreateNew();
														__main_appointment.Subject = "30 minutes to Maghrib";
														__main_appointment.Duration = 10;
														__main_appointment.ReminderMinutesBeforeStart = 0;
														__main_appointment.Categories = "Private";
														__main_appointment.ReminderSet = bool.Parse(("true").ToLower(cul));
														__main_appointment.Start = (long)((entryDate == "" ? 0 : double.Parse(entryDate,cul)) + (maghrib == "" ? 0 : double.Parse(maghrib,cul)) % 864000000000d);
														__main_pimcol.AddItem(__main_appointment.Value);
													}
													if (LCompareEqual((__main_menu10.Checked.ToString(cul).ToLower(cul)),("true")))
													{
														htControls.Remove("__main_pimcol");
														__main_pimcol = new Email.PimCollection("Appointments");
														htControls.Add("__main_pimcol", __main_pimcol);
														if (!CEnhancedObject.htShemotAzamim.Contains(__main_pimcol))
															CEnhancedObject.htShemotAzamim.Add(__main_pimcol, "__main_pimcol");
														htControls.Remove("__main_appointment");
														__main_appointment = new Email.Appointment();
														htControls.Add("__main_appointment", __main_appointment);
														if (!CEnhancedObject.htShemotAzamim.Contains(__main_appointment))
															CEnhancedObject.htShemotAzamim.Add(__main_appointment, "__main_appointment");
														__main_appointment.CreateNew();
														__main_appointment.Subject = "15 minutes to Isha";
														__main_appointment.Duration = 10;
														__main_appointment.ReminderMinutesBeforeStart = 0;
														__main_appointment.Categories = "Private";
														__main_appointment.ReminderSet = bool.Parse(("true").ToLower(cul));
														__main_appointment.Start = (long)((entryDate == "" ? 0 : double.Parse(entryDate,cul)) + (isha == "" ? 0 : double.Parse(isha,cul)) % 864000000000d);
														__main_pimcol.AddItem(__main_appointment.Value);
													}
												}
											}
											// Tuesday is governed by menu15, the item toggled by
											// __main_menu15_click.
											if (LCompareEqual(weekday,("Tuesday")))
											{
												// With every mark checked, as on a first run without
												// a settings file, a ten-date window adds 6 x 10 =
												// 60 appointments, ten per subject.
												if (LCompareEqual((__main_menu15.Checked.ToString(cul).ToLower(cul)),("true")))
												{
													if (LCompareEqual((__main_menu5.Checked.ToString(cul).ToLower(cul)),("true")))
													{
														htControls.Remove("__main_pimcol");
														__main_pimcol = new Email.PimCollection("Appointments");
														htControls.Add("__main_pimcol", __main_pimcol);
														if (!CEnhancedObject.htShemotAzamim.Contains(__main_pimcol))
															CEnhancedObject.htShemotAzamim.Add(__main_pimcol, "__main_pimcol");
														htControls.Remove("__main_appointment");
														__main_appointment = new Email.Appointment();
														htControls.Add("__main_appointment", __main_appointment);
														if (!CEnhancedObject.htShemotAzamim.Contains(__main_appointment))
															CEnhancedObject.htShemotAzamim.Add(__main_appointment, "__main_appointment");
														__main_appointment.CreateNew();
														__main_appointment.Subject = "15 minutes to Fajr";
														__main_appointment.Duration = 10;
														__main_appointment.ReminderMinutesBeforeStart = 0;
														__main_appointment.Categories = "Private";
														__main_appointment.ReminderSet = bool.Parse(("true").ToLower(cul));
														__main_appointment.Start = (long)((entryDate == "" ? 0 : double.Parse(entryDate,cul)) + (fajr == "" ? 0 : double.Parse(fajr,cul)) % 864000000000d);
														__main_pimcol.AddItem(__main_appointment.Value);
													}
													if (LCompareEqual((__main_menu6.Checked.ToString(cul).ToLower(cul)),("true")))
													{
														htControls.Remove("__main_pimcol");
														__main_pimcol = new Email.PimCollection("Appointments");
														htControls.Add("__main_pimcol", __main_pimcol);
														if (!CEnhancedObject.htShemotAzamim.Contains(__main_pimcol))
															CEnhancedObject.htShemotAzamim.Add(__main_pimcol, "__main_pimcol");
														htControls.Remove("__main_appointment");
														__main_appointment = new Email.Appointment();
														htControls.Add("__main_appointment", __main_appointment);
														if (!CEnhancedObject.htShemotAzamim.Contains(__main_appointment))
															CEnhancedObject.htShemotAzamim.Add(__main_appointment, "__main_appointment");
														__main_appointment.CreateNew();
														__main_appointment.Subject = "15 minutes to Sunrise";
														__main_appointment.Duration = 10;
														__main_appointment.ReminderMinutesBeforeStart = 0;
														__main_appointment.Categories = "Private";
														__main_appointment.ReminderSet = bool.Parse(("true").ToLower(cul));
														__main_appointment.Start = (long)((entryDate == "" ? 0 : double.Parse(entryDate,cul)) + (sunrise == "" ? 0 : double.Parse(sunrise,cul)) % 864000000000d);
														__main_pimcol.AddItem(__main_appointment.Value);
													}
													if (LCompareEqual((__main_menu7.Checked.ToString(cul).ToLower(cul)),("true")))
													{
														htControls.Remove("__main_pimcol");
														__main_pimcol = new Email.PimCollection("Appointments");
														htControls.Add("__main_pimcol", __main_pimcol);
														if (!CEnhancedObject.htShemotAzamim.Contains(__main_pimcol))
															CEnhancedObject.htShemotAzamim.Add(__main_pimcol, "__main_pimcol");
														htControls.Remove("__main_appointment");
														__main_appointment = new Email.Appointment();
														htControls.Add("__main_appointment", __main_appointment);
														if (!CEnhancedObject.htShemotAzamim.Contains(__main_appointment))
															CEnhancedObject.htShemotAzamim.Add(__main_appointment, "__main_appointment");
														__main_appointment.CreateNew();
														__main_appointment.Subject = "15 minutes to Zuhr";
														__main_appointment.Duration = 10;
														__main_appointment.ReminderMinutesBeforeStart = 0;
														__main_appointment.Categories = "Private";
														__main_appointment.ReminderSet = bool.Parse(("true").ToLower(cul));
														__main_appointment.Start = (long)((entryDate == "" ? 0 : double.Parse(entryDate,cul)) + (zuhr == "" ? 0 : double.Parse(zuhr,cul)) % 864000000000d);
														__main_pimcol.AddItem(__main_appointment.Value);
													}
													if (LCompareEqual((__main_menu8.Checked.ToString(cul).ToLower(cul)),("true")))
													{
														htControls.Remove("__main_pimcol");
														__main_pimcol = new Email.PimCollection("Appointments");
														htControls.Add("__main_pimcol", __main_pimcol);
														if (!CEnhancedObject.htShemotAzamim.Contains(__main_pimcol))
															CEnhancedObject.htShemotAzamim.Add(__main_pimcol, "__main_pimcol");
														htControls.Remove("__main_appointment");
														__main_appointment = new Email.Appointment();
														htControls.Add("__main_appointment", __main_appointment);
														if (!CEnhancedObject.htShemotAzamim.Contains(__main_appointment))
															CEnhancedObject.htShemotAzamim.Add(__main_appointment, "__main_appointment");
														__main_appointment.CreateNew();
														__main_appointment.Subject = "15 minutes to Asr";
														__main_appointment.Duration = 10;
														__main_appointment.ReminderMinutesBeforeStart = 0;
														__main_appointment.Categories = "Private";
														__main_appointment.ReminderSet = bool.Parse(("true").ToLower(cul));
														__main_appointment.Start = (long)((entryDate == "" ? 0 : double.Parse(entryDate,cul)) + (asr == "" ? 0 : double.Parse(asr,cul)) % 864000000000d);
														__main_pimcol.AddItem(__main_appointment.Value);
													}
													if (LCompareEqual((__main_menu9.Checked.ToString(cul).ToLower(cul)),("true")))
													{
														htControls.Remove("__main_pimcol");
														__main_pimcol = new Email.PimCollection("Appointments");
														htControls.Add("__main_pimcol", __main_pimcol);
														if (!CEnhancedObject.htShemotAzamim.Contains(__main_pimcol))
															CEnhancedObject.htShemotAzamim.Add(__main_pimcol, "__main_pimcol");
														htControls.Remove("__main_appointment");
														__main_appointment = new Email.Appointment();
														htControls.Add("__main_appointment", __main_appointment);
														if (!CEnhancedObject.htShemotAzamim.Contains(__main_appointment))
															CEnhancedObject.htShemotAzamim.Add(__main_appointment, "__main_appointment");
														__main_appointment.CreateNew();
														__main_appointment.Subject = "30 minutes to Maghrib";
														__main_appointment.Duration = 10;
														__main_appointment.ReminderMinutesBeforeStart = 0;
														__main_appointment.Categories = "Private";
														__main_appointment.ReminderSet = bool.Parse(("true").ToLower(cul));
														__main_appointment.Start = (long)((entryDate == "" ? 0 : double.Parse(entryDate,cul)) + (maghrib == "" ? 0 : double.Parse(maghrib,cul)) % 864000000000d);
														__main_pimcol.AddItem(__main_appointment.Value);
													}
													if (LCompareEqual((__main_menu10.Checked.ToString(cul).ToLower(cul)),("true")))
													{
														htControls.Remove("__main_pimcol");
														__main_pimcol = new Email.PimCollection("Appointments");
														htControls.Add("__main_pimcol", __main_pimcol);
														if (!CEnhancedObject.htShemotAzamim.Contains(__main_pimcol))
															CEnhancedObject.htShemotAzamim.Add(__main_pimcol, "__main_pimcol");
														htControls.Remove("__main_appointment");
														__main_appointment = new Email.Appointment();
														htControls.Add("__main_appointment", __main_appointment);
														if (!CEnhancedObject.htShemotAzamim.Contains(__main_appointment))
															CEnhancedObject.htShemotAzamim.Add(__main_appointment, "__main_appointment");
														__main_appointment.CreateNew();
														__main_appointment.Subject = "15 minutes to Isha";
														__main_appointment.Duration = 10;
														__main_appointment.ReminderMinutesBeforeStart = 0;
														__main_appointment.Categories = "Private";
														__main_appointment.ReminderSet = bool.Parse(("true").ToLower(cul));
														__main_appointment.Start = (long)((entryDate == "" ? 0 : double.Parse(entryDate,cul)) + (isha == "" ? 0 : double.Parse(isha,cul)) % 864000000000d);
														__main_pimcol.AddItem(__main_appointment.Value);
													}
												}
											}
											// Wednesday is governed by menu16. The weekday tests
											// are separate ifs rather than else-if, but weekday
											// holds one name, so at most one of the seven blocks
											// runs per row.
											if (LCompareEqual(weekday,("Wednesday")))
											{
												// Rows dated outside the window never reach these
												// blocks, so the weekday marks only filter dates
												// already between today and endDay.
												if (LCompareEqual((__main_menu16.Checked.ToString(cul).ToLower(cul)),("true")))
												{
													if (LCompareEqual((__main_menu5.Checked.ToString(cul).ToLower(cul)),("true")))
													{
														htControls.Remove("__main_pimcol");
														__main_pimcol = new Email.PimCollection("Appointments");
														htControls.Add("__main_pimcol", __main_pimcol);
														if (!CEnhancedObject.htShemotAzamim.Contains(__main_pimcol))
															CEnhancedObject.htShemotAzamim.Add(__main_pimcol, "__main_pimcol");
														htControls.Remove("__main_appointment");
														__main_appointment = new Email.Appointment();
														htControls.Add("__main_appointment", __main_appointment);
														if (!CEnhancedObject.htShemotAzamim.Contains(__main_appointment))
															CEnhancedObject.htShemotAzamim.Add(__main_appointment, "__main_appointment");
														__main_appointment.CreateNew();
														__main_appointment.Subject = "15 minutes to Fajr";
														__main_appointment.Duration = 10;
														__main_appointment.ReminderMinutesBeforeStart = 0;
														__main_appointment.Categories = "Private";
														__main_appointment.ReminderSet = bool.Parse(("true").ToLower(cul));
														__main_appointment.Start = (long)((entryDate == "" ? 0 : double.Parse(entryDate,cul)) + (fajr == "" ? 0 : double.Parse(fajr,cul)) % 864000000000d);
														__main_pimcol.AddItem(__main_appointment.Value);
													}
													if (LCompareEqual((__main_menu6.Checked.ToString(cul).ToLower(cul)),("true")))
													{
														htControls.Remove("__main_pimcol");
														__main_pimcol = new Email.PimCollection("Appointments");
														htControls.Add("__main_pimcol", __main_pimcol);
														if (!CEnhancedObject.htShemotAzamim.Contains(__main_pimcol))
															CEnhancedObject.htShemotAzamim.Add(__main_pimcol, "__main_pimcol");
														htControls.Remove("__main_appointment");
														__main_appointment = new Email.Appointment();
														htControls.Add("__main_appointment", __main_appointment);
														if (!CEnhancedObject.htShemotAzamim.Contains(__main_appointment))
															CEnhancedObject.htShemotAzamim.Add(__main_appointment, "__main_appointment");
														__main_appointment.CreateNew();
														__main_appointment.Subject = "15 minutes to Sunrise";
														__main_appointment.Duration = 10;
														__main_appointment.ReminderMinutesBeforeStart = 0;
														__main_appointment.Categories = "Private";
														__main_appointment.ReminderSet = bool.Parse(("true").ToLower(cul));
														__main_appointment.Start = (long)((entryDate == "" ? 0 : double.Parse(entryDate,cul)) + (sunrise == "" ? 0 : double.Parse(sunrise,cul)) % 864000000000d);
														__main_pimcol.AddItem(__main_appointment.Value);
													}
													if (LCompareEqual((__main_menu7.Checked.ToString(cul).ToLower(cul)),("true")))
													{
														htControls.Remove("__main_pimcol");
														__main_pimcol = new Email.PimCollection("Appointments");
														htControls.Add("__main_pimcol", __main_pimcol);
														if (!CEnhancedObject.htShemotAzamim.Contains(__main_pimcol))
															CEnhancedObject.htShemotAzamim.Add(__main_pimcol, "__main_pimcol");
														htControls.Remove("__main_appointment");
														__main_appointment = new Email.Appointment();
														htControls.Add("__main_appointment", __main_appointment);
														if (!CEnhancedObject.htShemotAzamim.Contains(__main_appointment))
															CEnhancedObject.htShemotAzamim.Add(__main_appointment, "__main_appointment");
														__main_appointment.CreateNew();
														__main_appointment.Subject = "15 minutes to Zuhr";
														__main_appointment.Duration = 10;
														__main_appointment.ReminderMinutesBeforeStart = 0;
														__main_appointment.Categories = "Private";
														__main_appointment.ReminderSet = bool.Parse(("true").ToLower(cul));
														__main_appointment.Start = (long)((entryDate == "" ? 0 : double.Parse(entryDate,cul)) + (zuhr == "" ? 0 : double.Parse(zuhr,cul)) % 864000000000d);
														__main_pimcol.AddItem(__main_appointment.Value);
													}
													if (LCompareEqual((__main_menu8.Checked.ToString(cul).ToLower(cul)),("true")))
													{
														htControls.Remove("__main_pimcol");
														__main_pimcol = new Email.PimCollection("Appointments");
														htControls.Add("__main_pimcol", __main_pimcol);
														if (!CEnhancedObject.htShemotAzamim.Contains(__main_pimcol))
															CEnhancedObject.htShemotAzamim.Add(__main_pimcol, "__main_pimcol");
														htControls.Remove("__main_appointment");
														__main_appointment = new Email.Appointment();
														htControls.Add("__main_appointment", __main_appointment);
														if (!CEnhancedObject.htShemotAzamim.Contains(__main_appointment))
															CEnhancedObject.htShemotAzamim.Add(__main_appointment, "__main_appointment");
														__main_appointment.CreateNew();
														__main_appointment.Subject = "15 minutes to Asr";
														__main_appointment.Duration = 10;
														__main_appointment.ReminderMinutesBeforeStart = 0;
														__main_appointment.Categories = "Private";
														__main_appointment.ReminderSet = bool.Parse(("true").ToLower(cul));
														__main_appointment.Start = (long)((entryDate == "" ? 0 : double.Parse(entryDate,cul)) + (asr == "" ? 0 : double.Parse(asr,cul)) % 864000000000d);
														__main_pimcol.AddItem(__main_appointment.Value);
													}
													if (LCompareEqual((__main_menu9.Checked.ToString(cul).ToLower(cul)),("true")))
													{
														htControls.Remove("__main_pimcol");
														__main_pimcol = new Email.PimCollection("Appointments");
														htControls.Add("__main_pimcol", __main_pimcol);
														if (!CEnhancedObject.htShemotAzamim.Contains(__main_pimcol))
															CEnhancedObject.htShemotAzamim.Add(__main_pimcol, "__main_pimcol");
														htControls.Remove("__main_appointment");
														__main_appointment = new Email.Appointment();
														htControls.Add("__main_appointment", __main_appointment);
														if (!CEnhancedObject.htShemotAzamim.Contains(__main_appointment))
															CEnhancedObject.htShemotAzamim.Add(__main_appointment, "__main_appointment");
														__main_appointment.CreateNew();
														__main_appointment.Subject = "30 minutes to Maghrib";
														__main_appointment.Duration = 10;
														__main_appointment.ReminderMinutesBeforeStart = 0;
														__main_appointment.Categories = "Private";
														__main_appointment.ReminderSet = bool.Parse(("true").ToLower(cul));
														__main_appointment.Start = (long)((entryDate == "" ? 0 : double.Parse(entryDate,cul)) + (maghrib == "" ? 0 : double.Parse(maghrib,cul)) % 864000000000d);
														__main_pimcol.AddItem(__main_appointment.Value);
													}
													if (LCompareEqual((__main_menu10.Checked.ToString(cul).ToLower(cul)),("true")))
													{
														htControls.Remove("__main_pimcol");
														__main_pimcol = new Email.PimCollection("Appointments");
														htControls.Add("__main_pimcol", __main_pimcol);
														if (!CEnhancedObject.htShemotAzamim.Contains(__main_pimcol))
															CEnhancedObject.htShemotAzamim.Add(__main_pimcol, "__main_pimcol");
														htControls.Remove("__main_appointment");
														__main_appointment = new Email.Appointment();
														htControls.Add("__main_appointment", __main_appointment);
														if (!CEnhancedObject.htShemotAzamim.Contains(__main_appointment))
															CEnhancedObject.htShemotAzamim.Add(__main_appointment, "__main_appointment");
														__main_appointment.CreateNew();
														__main_appointment.Subject = "15 minutes to Isha";
														__main_appointment.Duration = 10;
														__main_appointment.ReminderMinutesBeforeStart = 0;
														__main_appointment.Categories = "Private";
														__main_appointment.ReminderSet = bool.Parse(("true").ToLower(cul));
														__main_appointment.Start = (long)((entryDate == "" ? 0 : double.Parse(entryDate,cul)) + (isha == "" ? 0 : double.Parse(isha,cul)) % 864000000000d);
														__main_pimcol.AddItem(__main_appointment.Value);
													}
												}
											}
											// Thursday is governed by menu17, the last of the
											// seven weekday items in the menu.
											if (LCompareEqual(weekday,("Thursday")))
											{
												// Clearing Thursday does not remove Thursday
												// appointments left from an earlier run; those go
												// only through the subject-based removal.
												if (LCompareEqual((__main_menu17.Checked.ToString(cul).ToLower(cul)),("true")))
												{
													if (LCompareEqual((__main_menu5.Checked.ToString(cul).ToLower(cul)),("true")))
													{
														htControls.Remove("__main_pimcol");
														__main_pimcol = new Email.PimCollection("Appointments");
														htControls.Add("__main_pimcol", __main_pimcol);
														if (!CEnhancedObject.htShemotAzamim.Contains(__main_pimcol))
															CEnhancedObject.htShemotAzamim.Add(__main_pimcol, "__main_pimcol");
														htControls.Remove("__main_appointment");
														__main_appointment = new Email.Appointment();
														htControls.Add("__main_appointment", __main_appointment);
														if (!CEnhancedObject.htShemotAzamim.Contains(__main_appointment))
															CEnhancedObject.htShemotAzamim.Add(__main_appointment, "__main_appointment");
														__main_appointment.CreateNew();
														__main_appointment.Subject = "15 minutes to Fajr";
														__main_appointment.Duration = 10;
														__main_appointment.ReminderMinutesBeforeStart = 0;
														__main_appointment.Categories = "Private";
														__main_appointment.ReminderSet = bool.Parse(("true").ToLower(cul));
														__main_appointment.Start = (long)((entryDate == "" ? 0 : double.Parse(entryDate,cul)) + (fajr == "" ? 0 : double.Parse(fajr,cul)) % 864000000000d);
														__main_pimcol.AddItem(__main_appointment.Value);
													}
													if (LCompareEqual((__main_menu6.Checked.ToString(cul).ToLower(cul)),("true")))
													{
														htControls.Remove("__main_pimcol");
														__main_pimcol = new Email.PimCollection("Appointments");
														htControls.Add("__main_pimcol", __main_pimcol);
														if (!CEnhancedObject.htShemotAzamim.Contains(__main_pimcol))
															CEnhancedObject.htShemotAzamim.Add(__main_pimcol, "__main_pimcol");
														htControls.Remove("__main_appointment");
														__main_appointment = new Email.Appointment();
														htControls.Add("__main_appointment", __main_appointment);
														if (!CEnhancedObject.htShemotAzamim.Contains(__main_appointment))
															CEnhancedObject.htShemotAzamim.Add(__main_appointment, "__main_appointment");
														__main_appointment.CreateNew();
														__main_appointment.Subject = "15 minutes to Sunrise";
														__main_appointment.Duration = 10;
														__main_appointment.ReminderMinutesBeforeStart = 0;
														__main_appointment.Categories = "Private";
														__main_appointment.ReminderSet = bool.Parse(("true").ToLower(cul));
														__main_appointment.Start = (long)((entryDate == "" ? 0 : double.Parse(entryDate,cul)) + (sunrise == "" ? 0 : double.Parse(sunrise,cul)) % 864000000000d);
														__main_pimcol.AddItem(__main_appointment.Value);
													}
													if (LCompareEqual((__main_menu7.Checked.ToString(cul).ToLower(cul)),("true")))
													{
														htControls.Remove("__main_pimcol");
														__main_pimcol = new Email.PimCollection("Appointments");
														htControls.Add("__main_pimcol", __main_pimcol);
														if (!CEnhancedObject.htShemotAzamim.Contains(__main_pimcol))
															CEnhancedObject.htShemotAzamim.Add(__main_pimcol, "__main_pimcol");
														htControls.Remove("__main_appointment");
														__main_appointment = new Email.Appointment();
														htControls.Add("__main_appointment", __main_appointment);
														if (!CEnhancedObject.htShemotAzamim.Contains(__main_appointment))
															CEnhancedObject.htShemotAzamim.Add(__main_appointment, "__main_appointment");
														__main_appointment.CreateNew();
														__main_appointment.Subject = "15 minutes to Zuhr";
														__main_appointment.Duration = 10;
														__main_appointment.ReminderMinutesBeforeStart = 0;
														__main_appointment.Categories = "Private";
														__main_appointment.ReminderSet = bool.Parse(("true").ToLower(cul));
														__main_appointment.Start = (long)((entryDate == "" ? 0 : double.Parse(entryDate,cul)) + (zuhr == "" ? 0 : double.Parse(zuhr,cul)) % 864000000000d);
														__main_pimcol.AddItem(__main_appointment.Value);
													}
													if (LCompareEqual((__main_menu8.Checked.ToString(cul).ToLower(cul)),("true")))
													{
														htControls.Remove("__main_pimcol");
														__main_pimcol = new Email.PimCollection("Appointments");
														htControls.Add("__main_pimcol", __main_pimcol);
														if (!CEnhancedObject.htShemotAzamim.Contains(__main_pimcol))
															CEnhancedObject.htShemotAzamim.Add(__main_pimcol, "__main_pimcol");
														htControls.Remove("__main_appointment");
														__main_appointment = new Email.Appointment();
														htControls.Add("__main_appointment", __main_appointment);
														if (!CEnhancedObject.htShemotAzamim.Contains(__main_appointment))
															CEnhancedObject.htShemotAzamim.Add(__main_appointment, "__main_appointment");
														__main_appointment.CreateNew();
														__main_appointment.Subject = "15 minutes to Asr";
														__main_appointment.Duration = 10;
														__main_appointment.ReminderMinutesBeforeStart = 0;
														__main_appointment.Categories = "Private";
														__main_appointment.ReminderSet = bool.Parse(("true").ToLower(cul));
														__main_appointment.Start = (long)((entryDate == "" ? 0 : double.Parse(entryDate,cul)) + (asr == "" ? 0 : double.Parse(asr,cul)) % 864000000000d);
														__main_pimcol.AddItem(__main_appointment.Value);
													}
													if (LCompareEqual((__main_menu9.Checked.ToString(cul).ToLower(cul)),("true")))
													{
														htControls.Remove("__main_pimcol");
														__main_pimcol = new Email.PimCollection("Appointments");
														htControls.Add("__main_pimcol", __main_pimcol);
														if (!CEnhancedObject.htShemotAzamim.Contains(__main_pimcol))
															CEnhancedObject.htShemotAzamim.Add(__main_pimcol, "__main_pimcol");
														htControls.Remove("__main_appointment");
														__main_appointment = new Email.Appointment();
														htControls.Add("__main_appointment", __main_appointment);
														if (!CEnhancedObject.htShemotAzamim.Contains(__main_appointment))
															CEnhancedObject.htShemotAzamim.Add(__main_appointment, "__main_appointment");
														__main_appointment.CreateNew();
														__main_appointment.Subject = "30 minutes to Maghrib";
														__main_appointment.Duration = 10;
														__main_appointment.ReminderMinutesBeforeStart = 0;
														__main_appointment.Categories = "Private";
														__main_appointment.ReminderSet = bool.Parse(("true").ToLower(cul));
														__main_appointment.Start = (long)((entryDate == "" ? 0 : double.Parse(entryDate,cul)) + (maghrib == "" ? 0 : double.Parse(maghrib,cul)) % 864000000000d);
														__main_pimcol.AddItem(__main_appointment.Value);
													}
													if (LCompareEqual((__main_menu10.Checked.ToString(cul).ToLower(cul)),("true")))
													{
														htControls.Remove("__main_pimcol");
														__main_pimcol = new Email.PimCollection("Appointments");
														htControls.Add("__main_pimcol", __main_pimcol);
														if (!CEnhancedObject.htShemotAzamim.Contains(__main_pimcol))
															CEnhancedObject.htShemotAzamim.Add(__main_pimcol, "__main_pimcol");
														htControls.Remove("__main_appointment");
														__main_appointment = new Email.Appointment();
														htControls.Add("__main_appointment", __main_appointment);
														if (!CEnhancedObject.htShemotAzamim.Contains(__main_appointment))
															CEnhancedObject.htShemotAzamim.Add(__main_appointment, "__main_appointment");
														__main_appointment.CreateNew();
														__main_appointment.Subject = "15 minutes to Isha";
														__main_appointment.Duration = 10;
														__main_appointment.ReminderMinutesBeforeStart = 0;
														__main_appointment.Categories = "Private";
														__main_appointment.ReminderSet = bool.Parse(("true").ToLower(cul));
														__main_appointment.Start = (long)((entryDate == "" ? 0 : double.Parse(entryDate,cul)) + (isha == "" ? 0 : double.Parse(isha,cul)) % 864000000000d);
														__main_pimcol.AddItem(__main_appointment.Value);
													}
												}
											}
											// Friday is governed by menu11, the first weekday item
											// in the menu.
											if (LCompareEqual(weekday,("Friday")))
											{
												// An unchecked prayer mark skips only that prayer;
												// the other checked prayers on the same Friday are
												// still added.
												if (LCompareEqual((__main_menu11.Checked.ToString(cul).ToLower(cul)),("true")))
												{
													if (LCompareEqual((__main_menu5.Checked.ToString(cul).ToLower(cul)),("true")))
													{
														htControls.Remove("__main_pimcol");
														__main_pimcol = new Email.PimCollection("Appointments");
														htControls.Add("__main_pimcol", __main_pimcol);
														if (!CEnhancedObject.htShemotAzamim.Contains(__main_pimcol))
															CEnhancedObject.htShemotAzamim.Add(__main_pimcol, "__main_pimcol");
														htControls.Remove("__main_appointment");
														__main_appointment = new Email.Appointment();
														htControls.Add("__main_appointment", __main_appointment);
														if (!CEnhancedObject.htShemotAzamim.Contains(__main_appointment))
															CEnhancedObject.htShemotAzamim.Add(__main_appointment, "__main_appointment");
														__main_appointment.CreateNew();
														__main_appointment.Subject = "15 minutes to Fajr";
														__main_appointment.Duration = 10;
														__main_appointment.ReminderMinutesBeforeStart = 0;
														__main_appointment.Categories = "Private";
														__main_appointment.ReminderSet = bool.Parse(("true").ToLower(cul));
														__main_appointment.Start = (long)((entryDate == "" ? 0 : double.Parse(entryDate,cul)) + (fajr == "" ? 0 : double.Parse(fajr,cul)) % 864000000000d);
														__main_pimcol.AddItem(__main_appointment.Value);
													}
													if (LCompareEqual((__main_menu6.Checked.ToString(cul).ToLower(cul)),("true")))
													{
														htControls.Remove("__main_pimcol");
														__main_pimcol = new Email.PimCollection("Appointments");
														htControls.Add("__main_pimcol", __main_pimcol);
														if (!CEnhancedObject.htShemotAzamim.Contains(__main_pimcol))
															CEnhancedObject.htShemotAzamim.Add(__main_pimcol, "__main_pimcol");
														htControls.Remove("__main_appointment");
														__main_appointment = new Email.Appointment();
														htControls.Add("__main_appointment", __main_appointment);
														if (!CEnhancedObject.htShemotAzamim.Contains(__main_appointment))
															CEnhancedObject.htShemotAzamim.Add(__main_appointment, "__main_appointment");
														__main_appointment.CreateNew();
														__main_appointment.Subject = "15 minutes to Sunrise";
														__main_appointment.Duration = 10;
														__main_appointment.ReminderMinutesBeforeStart = 0;
														__main_appointment.Categories = "Private";
														__main_appointment.ReminderSet = bool.Parse(("true").ToLower(cul));
														__main_appointment.Start = (long)((entryDate == "" ? 0 : double.Parse(entryDate,cul)) + (sunrise == "" ? 0 : double.Parse(sunrise,cul)) % 864000000000d);
														__main_pimcol.AddItem(__main_appointment.Value);
													}
													if (LCompareEqual((__main_menu7.Checked.ToString(cul).ToLower(cul)),("true")))
													{
														htControls.Remove("__main_pimcol");
														__main_pimcol = new Email.PimCollection("Appointments");
														htControls.Add("__main_pimcol", __main_pimcol);
														if (!CEnhancedObject.htShemotAzamim.Contains(__main_pimcol))
															CEnhancedObject.htShemotAzamim.Add(__main_pimcol, "__main_pimcol");
														htControls.Remove("__main_appointment");
														__main_appointment = new Email.Appointment();
														htControls.Add("__main_appointment", __main_appointment);
														if (!CEnhancedObject.htShemotAzamim.Contains(__main_appointment))
															CEnhancedObject.htShemotAzamim.Add(__main_appointment, "__main_appointment");
														__main_appointment.CreateNew();
														__main_appointment.Subject = "15 minutes to Zuhr";
														__main_appointment.Duration = 10;
														__main_appointment.ReminderMinutesBeforeStart = 0;
														__main_appointment.Categories = "Private";
														__main_appointment.ReminderSet = bool.Parse(("true").ToLower(cul));
														__main_appointment.Start = (long)((entryDate == "" ? 0 : double.Parse(entryDate,cul)) + (zuhr == "" ? 0 : double.Parse(zuhr,cul)) % 864000000000d);
														__main_pimcol.AddItem(__main_appointment.Value);
													}
													if (LCompareEqual((__main_menu8.Checked.ToString(cul).ToLower(cul)),("true")))
													{
														htControls.Remove("__main_pimcol");
														__main_pimcol = new Email.PimCollection("Appointments");
														htControls.Add("__main_pimcol", __main_pimcol);
														if (!CEnhancedObject.htShemotAzamim.Contains(__main_pimcol))
															CEnhancedObject.htShemotAzamim.Add(__main_pimcol, "__main_pimcol");
														htControls.Remove("__main_appointment");
														__main_appointment = new Email.Appointment();
														htControls.Add("__main_appointment", __main_appointment);
														if (!CEnhancedObject.htShemotAzamim.Contains(__main_appointment))
															CEnhancedObject.htShemotAzamim.Add(__main_appointment, "__main_appointment");
														__main_appointment.CreateNew();
														__main_appointment.Subject = "15 minutes to Asr";
														__main_appointment.Duration = 10;
														__main_appointment.ReminderMinutesBeforeStart = 0;
														__main_appointment.Categories = "Private";
														__main_appointment.ReminderSet = bool.Parse(("true").ToLower(cul));
														__main_appointment.Start = (long)((entryDate == "" ? 0 : double.Parse(entryDate,cul)) + (asr == "" ? 0 : double.Parse(asr,cul)) % 864000000000d);
														__main_pimcol.AddItem(__main_appointment.Value);
													}
													if (LCompareEqual((__main_menu9.Checked.ToString(cul).ToLower(cul)),("true")))
													{
														htControls.Remove("__main_pimcol");
														__main_pimcol = new Email.PimCollection("Appointments");
														htControls.Add("__main_pimcol", __main_pimcol);
														if (!CEnhancedObject.htShemotAzamim.Contains(__main_pimcol))
															CEnhancedObject.htShemotAzamim.Add(__main_pimcol, "__main_pimcol");
														htControls.Remove("__main_appointment");
														__main_appointment = new Email.Appointment();
														htControls.Add("__main_appointment", __main_appointment);
														if (!CEnhancedObject.htShemotAzamim.Contains(__main_appointment))
															CEnhancedObject.htShemotAzamim.Add(__main_appointment, "__main_appointment");
														__main_appointment.CreateNew();
														__main_appointment.Subject = "30 minutes to Maghrib";
														__main_appointment.Duration = 10;
														__main_appointment.ReminderMinutesBeforeStart = 0;
														__main_appointment.Categories = "Private";
														__main_appointment.ReminderSet = bool.Parse(("true").ToLower(cul));
														__main_appointment.Start = (long)((entryDate == "" ? 0 : double.Parse(entryDate,cul)) + (maghrib == "" ? 0 : double.Parse(maghrib,cul)) % 864000000000d);
														__main_pimcol.AddItem(__main_appointment.Value);
													}
													if (LCompareEqual((__main_menu10.Checked.ToString(cul).ToLower(cul)),("true")))
													{
														htControls.Remove("__main_pimcol");
														__main_pimcol = new Email.PimCollection("Appointments");
														htControls.Add("__main_pimcol", __main_pimcol);
														if (!CEnhancedObject.htShemotAzamim.Contains(__main_pimcol))
															CEnhancedObject.htShemotAzamim.Add(__main_pimcol, "__main_pimcol");
														htControls.Remove("__main_appointment");
														__main_appointment = new Email.Appointment();
														htControls.Add("__main_appointment", __main_appointment);
														if (!CEnhancedObject.htShemotAzamim.Contains(__main_appointment))
															CEnhancedObject.htShemotAzamim.Add(__main_appointment, "__main_appointment");
														__main_appointment.CreateNew();
														__main_appointment.Subject = "15 minutes to Isha";
														__main_appointment.Duration = 10;
														__main_appointment.ReminderMinutesBeforeStart = 0;
														__main_appointment.Categories = "Private";
														__main_appointment.ReminderSet = bool.Parse(("true").ToLower(cul));
														__main_appointment.Start = (long)((entryDate == "" ? 0 : double.Parse(entryDate,cul)) + (isha == "" ? 0 : double.Parse(isha,cul)) % 864000000000d);
														__main_pimcol.AddItem(__main_appointment.Value);
													}
												}
											}
											// Saturday is governed by menu12; after this block,
											// control returns to the loop head to read the next
											// row.
											if (LCompareEqual(weekday,("Saturday")))
											{
												// Like every weekday block, this one adds nothing
												// for a Saturday when all six prayer marks are
												// cleared.
												if (LCompareEqual((__main_menu12.Checked.ToString(cul).ToLower(cul)),("true")))
												{
													if (LCompareEqual((__main_menu5.Checked.ToString(cul).ToLower(cul)),("true")))
													{
														htControls.Remove("__main_pimcol");
														__main_pimcol = new Email.PimCollection("Appointments");
														htControls.Add("__main_pimcol", __main_pimcol);
														if (!CEnhancedObject.htShemotAzamim.Contains(__main_pimcol))
															CEnhancedObject.htShemotAzamim.Add(__main_pimcol, "__main_pimcol");
														htControls.Remove("__main_appointment");
														__main_appointment = new Email.Appointment();
														htControls.Add("__main_appointment", __main_appointment);
														if (!CEnhancedObject.htShemotAzamim.Contains(__main_appointment))
															CEnhancedObject.htShemotAzamim.Add(__main_appointment, "__main_appointment");
														__main_appointment.CreateNew();
														__main_appointment.Subject = "15 minutes to Fajr";
														__main_appointment.Duration = 10;
														__main_appointment.ReminderMinutesBeforeStart = 0;
														__main_appointment.Categories = "Private";
														__main_appointment.ReminderSet = bool.Parse(("true").ToLower(cul));
														__main_appointment.Start = (long)((entryDate == "" ? 0 : double.Parse(entryDate,cul)) + (fajr == "" ? 0 : double.Parse(fajr,cul)) % 864000000000d);
														__main_pimcol.AddItem(__main_appointment.Value);
													}
													if (LCompareEqual((__main_menu6.Checked.ToString(cul).ToLower(cul)),("true")))
													{
														htControls.Remove("__main_pimcol");
														__main_pimcol = new Email.PimCollection("Appointments");
														htControls.Add("__main_pimcol", __main_pimcol);
														if (!CEnhancedObject.htShemotAzamim.Contains(__main_pimcol))
															CEnhancedObject.htShemotAzamim.Add(__main_pimcol, "__main_pimcol");
														htControls.Remove("__main_appointment");
														__main_appointment = new Email.Appointment();
														htControls.Add("__main_appointment", __main_appointment);
														if (!CEnhancedObject.htShemotAzamim.Contains(__main_appointment))
															CEnhancedObject.htShemotAzamim.Add(__main_appointment, "__main_appointment");
														__main_appointment.CreateNew();
														__main_appointment.Subject = "15 minutes to Sunrise";
														__main_appointment.Duration = 10;
														__main_appointment.ReminderMinutesBeforeStart = 0;
														__main_appointment.Categories = "Private";
														__main_appointment.ReminderSet = bool.Parse(("true").ToLower(cul));
														__main_appointment.Start = (long)((entryDate == "" ? 0 : double.Parse(entryDate,cul)) + (sunrise == "" ? 0 : double.Parse(sunrise,cul)) % 864000000000d);
														__main_pimcol.AddItem(__main_appointment.Value);
													}
													if (LCompareEqual((__main_menu7.Checked.ToString(cul).ToLower(cul)),("true")))
													{
														htControls.Remove("__main_pimcol");
														__main_pimcol = new Email.PimCollection("Appointments");
														htControls.Add("__main_pimcol", __main_pimcol);
														if (!CEnhancedObject.htShemotAzamim.Contains(__main_pimcol))
															CEnhancedObject.htShemotAzamim.Add(__main_pimcol, "__main_pimcol");
														htControls.Remove("__main_appointment");
														__main_appointment = new Email.Appointment();
														htControls.Add("__main_appointment", __main_appointment);
														if (!CEnhancedObject.htShemotAzamim.Contains(__main_appointment))
															CEnhancedObject.htShemotAzamim.Add(__main_appointment, "__main_appointment");
														__main_appointment.CreateNew();
														__main_appointment.Subject = "15 minutes to Zuhr";
														__main_appointment.Duration = 10;
														__main_appointment.ReminderMinutesBeforeStart = 0;
														__main_appointment.Categories = "Private";
														__main_appointment.ReminderSet = bool.Parse(("true").ToLower(cul));
														__main_appointment.Start = (long)((entryDate == "" ? 0 : double.Parse(entryDate,cul)) + (zuhr == "" ? 0 : double.Parse(zuhr,cul)) % 864000000000d);
														__main_pimcol.AddItem(__main_appointment.Value);
													}
													if (LCompareEqual((__main_menu8.Checked.ToString(cul).ToLower(cul)),("true")))
													{
														htControls.Remove("__main_pimcol");
														__main_pimcol = new Email.PimCollection("Appointments");
														htControls.Add("__main_pimcol", __main_pimcol);
														if (!CEnhancedObject.htShemotAzamim.Contains(__main_pimcol))
															CEnhancedObject.htShemotAzamim.Add(__main_pimcol, "__main_pimcol");
														htControls.Remove("__main_appointment");
														__main_appointment = new Email.Appointment();
														htControls.Add("__main_appointment", __main_appointment);
														if (!CEnhancedObject.htShemotAzamim.Contains(__main_appointment))
															CEnhancedObject.htShemotAzamim.Add(__main_appointment, "__main_appointment");
														__main_appointment.CreateNew();
														__main_appointment.Subject = "15 minutes to Asr";
														__main_appointment.Duration = 10;
														__main_appointment.ReminderMinutesBeforeStart = 0;
														__main_appointment.Categories = "Private";
														__main_appointment.ReminderSet = bool.Parse(("true").ToLower(cul));
														__main_appointment.Start = (long)((entryDate == "" ? 0 : double.Parse(entryDate,cul)) + (asr == "" ? 0 : double.Parse(asr,cul)) % 864000000000d);
														__main_pimcol.AddItem(__main_appointment.Value);
													}
													if (LCompareEqual((__main_menu9.Checked.ToString(cul).ToLower(cul)),("true")))
													{
														htControls.Remove("__main_pimcol");
														__main_pimcol = new Email.PimCollection("Appointments");
														htControls.Add("__main_pimcol", __main_pimcol);
														if (!CEnhancedObject.htShemotAzamim.Contains(__main_pimcol))
															CEnhancedObject.htShemotAzamim.Add(__main_pimcol, "__main_pimcol");
														htControls.Remove("__main_appointment");
														__main_appointment = new Email.Appointment();
														htControls.Add("__main_appointment", __main_appointment);
														if (!CEnhancedObject.htShemotAzamim.Contains(__main_appointment))
															CEnhancedObject.htShemotAzamim.Add(__main_appointment, "__main_appointment");
														__main_appointment.CreateNew();
														__main_appointment.Subject = "30 minutes to Maghrib";
														__main_appointment.Duration = 10;
														__main_appointment.ReminderMinutesBeforeStart = 0;
														__main_appointment.Categories = "Private";
														__main_appointment.ReminderSet = bool.Parse(("true").ToLower(cul));
														__main_appointment.Start = (long)((entryDate == "" ? 0 : double.Parse(entryDate,cul)) + (maghrib == "" ? 0 : double.Parse(maghrib,cul)) % 864000000000d);
														__main_pimcol.AddItem(__main_appointment.Value);
													}
													if (LCompareEqual((__main_menu10.Checked.ToString(cul).ToLower(cul)),("true")))
													{
														htControls.Remove("__main_pimcol");
														__main_pimcol = new Email.PimCollection("Appointments");
														htControls.Add("__main_pimcol", __main_pimcol);
														if (!CEnhancedObject.htShemotAzamim.Contains(__main_pimcol))
															CEnhancedObject.htShemotAzamim.Add(__main_pimcol, "__main_pimcol");
														htControls.Remove("__main_appointment");
														__main_appointment = new Email.Appointment();
														htControls.Add("__main_appointment", __main_appointment);
														if (!CEnhancedObject.htShemotAzamim.Contains(__main_appointment))
															CEnhancedObject.htShemotAzamim.Add(__main_appointment, "__main_appointment");
														__main_appointment.CreateNew();
														__main_appointment.Subject = "15 minutes to Isha";
														__main_appointment.Duration = 10;
														__main_appointment.ReminderMinutesBeforeStart = 0;
														__main_appointment.Categories = "Private";
														__main_appointment.ReminderSet = bool.Parse(("true").ToLower(cul));
														__main_appointment.Start = (long)((entryDate == "" ? 0 : double.Parse(entryDate,cul)) + (isha == "" ? 0 : double.Parse(isha,cul)) % 864000000000d);
														__main_pimcol.AddItem(__main_appointment.Value);
													}
												}
											}
										}
									}
								}
							}
						}
						// Closes and forgets the stream, so the shared _main_c1 key is free for
						// the next file operation; the forced collection runs after the entry is
						// removed.
						if (htStreams.Contains("_main_c1")) { ((IStream)htStreams["_main_c1"]).Close(); htStreams.Remove("_main_c1"); System.GC.Collect(); }
						// Shown whether or not any row fell in the window, so a file with no
						// 76-character rows in range adds nothing and still shows this message.
						System.Windows.Forms.MessageBox.Show("All the data have been added to the calendar","Note",
							System.Windows.Forms.MessageBoxButtons.OK,
							System.Windows.Forms.MessageBoxIcon.Asterisk,
							System.Windows.Forms.MessageBoxDefaultButton.Button1);
						// bool.Parse of false selects the default cursor, undoing the wait cursor
						// set at the start.
						System.Windows.Forms.Cursor.Current = bool.Parse(("false").ToLower(cul)) ? System.Windows.Forms.Cursors.WaitCursor : System.Windows.Forms.Cursors.Default;
					} else {
						// Shown only when the data file is absent; nothing is removed from the
						// calendar in that case.
						System.Windows.Forms.MessageBox.Show("The data file {Pocket_Salah_Annual.txt} is missing! Please recreat the file by going to the {Annual} tab in {Pocket Salah} app","Error",
							System.Windows.Forms.MessageBoxButtons.OK,
							System.Windows.Forms.MessageBoxIcon.Exclamation,
							System.Windows.Forms.MessageBoxDefaultButton.Button1);
					}
				}catch(Exception __ex){
					// Any failure ends the run here, including a malformed field inside a
					// 76-character row. The calendar keeps whatever was already removed or added,
					// and the file is closed so that the next Add to Calendar can open it again.
					if (htStreams.Contains("_main_c1")) { ((IStream)htStreams["_main_c1"]).Close(); htStreams.Remove("_main_c1"); System.GC.Collect(); }
					// ShowError also puts back the default cursor that this sub left as a wait
					// cursor.
					ShowError(__ex,"__main_menu19_click");
					return "";
				}

				return "";
			}
	
		
			/// <summary>
			/// Remove from Calendar. Does the same stripping as __main_delete_old_data, with a
			/// warning before and a confirmation after. Each of its 11 passes removes at most one
			/// appointment per subject, so up to 11 of each subject, 66 in all, go per click; one
			/// Add to Calendar run adds at most 10 of each, one per date in its window.
			/// </summary>
			private string __main_menu20_click()
			{
				string sunriseIndex = "";
				string fajrIndex = "";
				string zuhrIndex = "";
				string asrIndex = "";
				string maghribIndex = "";
				string ishaIndex = "";
				string counter = "";
				try{
					System.Windows.Forms.MessageBox.Show("This may take more than one minute to complete, so please press OK when you are ready","Pocket Salah Calender",
						System.Windows.Forms.MessageBoxButtons.OK,
						System.Windows.Forms.MessageBoxIcon.Asterisk,
						System.Windows.Forms.MessageBoxDefaultButton.Button1);
					// bool.Parse of the literal true always selects the wait cursor for the long
					// removal.
					System.Windows.Forms.Cursor.Current = bool.Parse(("true").ToLower(cul)) ? System.Windows.Forms.Cursors.WaitCursor : System.Windows.Forms.Cursors.Default;
					// A new collection is opened for each click, and the htControls entry is
					// replaced first because Add would throw on the name already present.
					htControls.Remove("__main_pimcol");
					__main_pimcol = new Email.PimCollection("Appointments");
					htControls.Add("__main_pimcol", __main_pimcol);
					if (!CEnhancedObject.htShemotAzamim.Contains(__main_pimcol))
						CEnhancedObject.htShemotAzamim.Add(__main_pimcol, "__main_pimcol");
					// counter is kept as text and advanced by parsing and reformatting it; with a
					// limit of 11, the passes run from 1 to 11.
					counter = ("1");
					double limit = 11;
					while ((double.Parse(counter,cul) <= limit))
					{
						// FindItem gives -1 when no appointment has this subject, and the removal
						// is then skipped; otherwise the returned index is parsed back through
						// double and int before RemoveItem.
						fajrIndex = (__main_pimcol.FindItem("Subject", "15 minutes to Fajr").ToString(cul));
						if ((!LCompareEqual(fajrIndex,((-1).ToString(cul)))))
							__main_pimcol.RemoveItem(int.Parse((fajrIndex == "" ? 0 : double.Parse(fajrIndex,cul)).ToString(cul)));
						// Each search starts afresh after the previous removal, so index shifts
						// caused by an earlier RemoveItem do not matter.
						sunriseIndex = (__main_pimcol.FindItem("Subject", "15 minutes to Sunrise").ToString(cul));
						if ((!LCompareEqual(sunriseIndex,((-1).ToString(cul)))))
							__main_pimcol.RemoveItem(int.Parse((sunriseIndex == "" ? 0 : double.Parse(sunriseIndex,cul)).ToString(cul)));
						zuhrIndex = (__main_pimcol.FindItem("Subject", "15 minutes to Zuhr").ToString(cul));
						if ((!LCompareEqual(zuhrIndex,((-1).ToString(cul)))))
							__main_pimcol.RemoveItem(int.Parse((zuhrIndex == "" ? 0 : double.Parse(zuhrIndex,cul)).ToString(cul)));
						asrIndex = (__main_pimcol.FindItem("Subject", "15 minutes to Asr").ToString(cul));
						if ((!LCompareEqual(asrIndex,((-1).ToString(cul)))))
							__main_pimcol.RemoveItem(int.Parse((asrIndex == "" ? 0 : double.Parse(asrIndex,cul)).ToString(cul)));
						maghribIndex = (__main_pimcol.FindItem("Subject", "30 minutes to Maghrib").ToString(cul));
						if ((!LCompareEqual(maghribIndex,((-1).ToString(cul)))))
							__main_pimcol.RemoveItem(int.Parse((maghribIndex == "" ? 0 : double.Parse(maghribIndex,cul)).ToString(cul)));
						ishaIndex = (__main_pimcol.FindItem("Subject", "15 minutes to Isha").ToString(cul));
						if ((!LCompareEqual(ishaIndex,((-1).ToString(cul)))))
							__main_pimcol.RemoveItem(int.Parse((ishaIndex == "" ? 0 : double.Parse(ishaIndex,cul)).ToString(cul)));
						{double next = (double.Parse(counter,cul) + 1);
						counter = (next.ToString(cul));}
					}
					// bool.Parse of false selects the default cursor before the closing message.
					System.Windows.Forms.Cursor.Current = bool.Parse(("false").ToLower(cul)) ? System.Windows.Forms.Cursors.WaitCursor : System.Windows.Forms.Cursors.Default;
					// Shown even when no matching appointment was found.
					System.Windows.Forms.MessageBox.Show("All the data have been removed from the calendar","Note",
						System.Windows.Forms.MessageBoxButtons.OK,
						System.Windows.Forms.MessageBoxIcon.Asterisk,
						System.Windows.Forms.MessageBoxDefaultButton.Button1);
					return "";
				}catch(Exception __ex){
					// ShowError puts the default cursor back, so a failure does not leave the wait
					// cursor showing.
					ShowError(__ex,"__main_menu20_click");
					return "";
				}
			}
	
		/// <summary>
		/// Signature for a sub taking three string arguments and returning a string.
		/// </summary>
		public delegate string del3(string a,string b,string c);
			/// <summary>
			/// Toggles the Maghrib check mark, which decides whether 30 minutes to Maghrib
			/// appointments are added; Exit saves it as Mgrb Yes or Mgrb No.
			/// </summary>
			private string __main_menu9_click()
			{
				try{
					if (LCompareEqual((__main_menu9.Checked.ToString(cul).ToLower(cul)),("true")))
					{
						__main_menu9.Checked = bool.Parse(("false").ToLower(cul));
					} else {
						__main_menu9.Checked = bool.Parse(("true").ToLower(cul));
					}
				}catch(Exception __ex){
					ShowError(__ex,"__main_menu9_click");
					return "";
				}
				return "";
			}
	
			/// <summary>
			/// Toggles the Saturday check mark, tested only for Saturday rows; Exit saves it as Sat
			/// Yes or Sat No.
			/// </summary>
			private string __main_menu12_click()
			{
				try{
					if (LCompareEqual((__main_menu12.Checked.ToString(cul).ToLower(cul)),("true")))
					{
						__main_menu12.Checked = bool.Parse(("false").ToLower(cul));
					} else {
						__main_menu12.Checked = bool.Parse(("true").ToLower(cul));
					}
				}catch(Exception __ex){
					ShowError(__ex,"__main_menu12_click");
					return "";
				}
				return "";
			}
	
			/// <summary>
			/// Toggles the Zuhr check mark, tested in every weekday block of Add to Calendar; Exit
			/// saves it as Zuhr Yes or Zuhr No.
			/// </summary>
			private string __main_menu7_click()
			{
				try{
					if (LCompareEqual((__main_menu7.Checked.ToString(cul).ToLower(cul)),("true")))
					{
						__main_menu7.Checked = bool.Parse(("false").ToLower(cul));
					} else {
						__main_menu7.Checked = bool.Parse(("true").ToLower(cul));
					}
				}catch(Exception __ex){
					ShowError(__ex,"__main_menu7_click");
					return "";
				}
				return "";
			}
	
			/// <summary>
			/// Toggles the Friday check mark; Exit saves it as Fri Yes or Fri No.
			/// </summary>
			private string __main_menu11_click()
			{
				try{
					if (LCompareEqual((__main_menu11.Checked.ToString(cul).ToLower(cul)),("true")))
					{
						__main_menu11.Checked = bool.Parse(("false").ToLower(cul));
					} else {
						__main_menu11.Checked = bool.Parse(("true").ToLower(cul));
					}
				}catch(Exception __ex){
					ShowError(__ex,"__main_menu11_click");
					return "";
				}
				return "";
			}
	
			/// <summary>
			/// Runs once at start-up, after initialize. Shows the form, stops the program unless
			/// the companion executable sits in the same folder, then restores the check marks
			/// saved by Exit. Settings lines are matched exactly and applied in file order, so a
			/// later line for the same item wins and unknown lines are ignored. Without the
			/// settings file, every mark keeps the checked default from initialize.
			/// </summary>
			private string __main_app_start()
			{
				string firstLine = "";
				string line = "";
				string nextLine = "";
				try{
					// The form is shown before the file checks, so their dialogs appear over it.
					__main_form1.show();
					// Without the companion executable in b4pdir, the program stops here and the
					// settings file is not read.
					if ((!LCompareEqual((System.IO.File.Exists(System.IO.Path.Combine(b4pdir, "Pocket_Salah.exe")).ToString(cul).ToLower(cul)),("true"))))
					{
						System.Windows.Forms.MessageBox.Show("Sorry, This App is part of “Pocket Salah” and it can't be used as stand alone App","Error",
							System.Windows.Forms.MessageBoxButtons.OK,
							System.Windows.Forms.MessageBoxIcon.Exclamation,
							System.Windows.Forms.MessageBoxDefaultButton.Button1);
						// With a main form, closing goes through it; otherwise CloseProgram tears
						// down directly, which also sets shownForm to null so the constructor
						// starts no message loop.
						if (mainForm != null) mainForm.Close(); else CloseProgram();
						return "";
					}
					// Read only when present; a missing file leaves the defaults set by
					// initialize.
					if (LCompareEqual((System.IO.File.Exists(System.IO.Path.Combine(b4pdir, "SlhDy.txt")).ToString(cul).ToLower(cul)),("true")))
					{
						System.Windows.Forms.Cursor.Current = bool.Parse(("true").ToLower(cul)) ? System.Windows.Forms.Cursors.WaitCursor : System.Windows.Forms.Cursors.Default;
						// Uses the same shared _main_c1 key as the other subs, and closes and
						// removes it after the loop.
						htStreams.Add("_main_c1", new CStreamReader(System.IO.Path.Combine(b4pdir, "SlhDy.txt"),System.Text.Encoding.UTF8   ));
						{string read = (((System.IO.StreamReader)htStreams["_main_c1"]).ReadLine());
						firstLine = read;
						line = (read == null ? ("@eof@") : firstLine);}
						// Each line may carry one of 26 recognised settings, a Yes form and a No
						// form for each of the 13 items. The tests are independent ifs, and any
						// line matches at most one of them.
						for (;(!LCompareEqual(line,("@eof@")));)
						{
							// Matching is exact and case-sensitive: fajr yes, or the right text
							// with a trailing space, leaves the item unchanged.
							if (LCompareEqual(line,("Fajr Yes")))
							{
								__main_menu5.Checked = bool.Parse(("true").ToLower(cul));
							}
							if (LCompareEqual(line,("Sunr Yes")))
							{
								__main_menu6.Checked = bool.Parse(("true").ToLower(cul));
							}
							if (LCompareEqual(line,("Zuhr Yes")))
							{
								__main_menu7.Checked = bool.Parse(("true").ToLower(cul));
							}
							if (LCompareEqual(line,("Asr Yes")))
							{
								__main_menu8.Checked = bool.Parse(("true").ToLower(cul));
							}
							if (LCompareEqual(line,("Mgrb Yes")))
							{
								__main_menu9.Checked = bool.Parse(("true").ToLower(cul));
							}
							if (LCompareEqual(line,("Isha Yes")))
							{
								__main_menu10.Checked = bool.Parse(("true").ToLower(cul));
							}
							if (LCompareEqual(line,("Fri Yes")))
							{
								__main_menu11.Checked = bool.Parse(("true").ToLower(cul));
							}
							if (LCompareEqual(line,("Sat Yes")))
							{
								__main_menu12.Checked = bool.Parse(("true").ToLower(cul));
							}
							if (LCompareEqual(line,("Sun Yes")))
							{
								__main_menu13.Checked = bool.Parse(("true").ToLower(cul));
							}
							if (LCompareEqual(line,("Mon Yes")))
							{
								__main_menu14.Checked = bool.Parse(("true").ToLower(cul));
							}
							// The Tuesday key is spelled Tus, the same spelling Exit writes, so
							// the two strings must change together.
							if (LCompareEqual(line,("Tus Yes")))
							{
								__main_menu15.Checked = bool.Parse(("true").ToLower(cul));
							}
							if (LCompareEqual(line,("Wed Yes")))
							{
								__main_menu16.Checked = bool.Parse(("true").ToLower(cul));
							}
							if (LCompareEqual(line,("Thur Yes")))
							{
								__main_menu17.Checked = bool.Parse(("true").ToLower(cul));
							}
							// The No forms clear a mark; since initialize checks every item, these
							// lines are the only way a saved setting turns an item off.
							if (LCompareEqual(line,("Fajr No")))
							{
								__main_menu5.Checked = bool.Parse(("false").ToLower(cul));
							}
							if (LCompareEqual(line,("Sunr No")))
							{
								__main_menu6.Checked = bool.Parse(("false").ToLower(cul));
							}
							if (LCompareEqual(line,("Zuhr No")))
							{
								__main_menu7.Checked = bool.Parse(("false").ToLower(cul));
							}
							if (LCompareEqual(line,("Asr No")))
							{
								__main_menu8.Checked = bool.Parse(("false").ToLower(cul));
							}
							if (LCompareEqual(line,("Mgrb No")))
							{
								__main_menu9.Checked = bool.Parse(("false").ToLower(cul));
							}
							if (LCompareEqual(line,("Isha No")))
							{
								__main_menu10.Checked = bool.Parse(("false").ToLower(cul));
							}
							if (LCompareEqual(line,("Fri No")))
							{
								__main_menu11.Checked = bool.Parse(("false").ToLower(cul));
							}
							if (LCompareEqual(line,("Sat No")))
							{
								__main_menu12.Checked = bool.Parse(("false").ToLower(cul));
							}
							if (LCompareEqual(line,("Sun No")))
							{
								__main_menu13.Checked = bool.Parse(("false").ToLower(cul));
							}
							if (LCompareEqual(line,("Mon No")))
							{
								__main_menu14.Checked = bool.Parse(("false").ToLower(cul));
							}
							if (LCompareEqual(line,("Tus No")))
							{
								__main_menu15.Checked = bool.Parse(("false").ToLower(cul));
							}
							if (LCompareEqual(line,("Wed No")))
							{
								__main_menu16.Checked = bool.Parse(("false").ToLower(cul));
							}
							if (LCompareEqual(line,("Thur No")))
							{
								__main_menu17.Checked = bool.Parse(("false").ToLower(cul));
							}
							// Reads the next line at the end of the pass; null means end of file
							// and becomes the sentinel that stops the loop.
							if ((nextLine = (((System.IO.StreamReader)htStreams["_main_c1"]).ReadLine())) != null)
							{
								line = (nextLine);
							} else {
								line = ("@eof@");
							}
						}
						// Closing and removing the stream frees the shared key for Add to Calendar
						// and Exit.
						if (htStreams.Contains("_main_c1")) { ((IStream)htStreams["_main_c1"]).Close(); htStreams.Remove("_main_c1"); System.GC.Collect(); }
						System.Windows.Forms.Cursor.Current = bool.Parse(("false").ToLower(cul)) ? System.Windows.Forms.Cursors.WaitCursor : System.Windows.Forms.Cursors.Default;
					}
				}catch(Exception __ex){
					// Reported like any other sub failure; marks applied from lines read before
					// the failure stay as set.
					ShowError(__ex,"__main_app_start");
					return "";
				}
				return "";
			}
	
			/// <summary>
			/// Exit. Saves the thirteen check marks to SlhDy.txt, one line each, in the exact words
			/// __main_app_start looks for, then closes the program.
			/// </summary>
			private string __main_menu18_click()
			{
				try{
					System.Windows.Forms.Cursor.Current = bool.Parse(("true").ToLower(cul)) ? System.Windows.Forms.Cursors.WaitCursor : System.Windows.Forms.Cursors.Default;
					// Deleted first so the writer always starts from an empty file; File.Delete
					// does nothing when the file is absent.
					System.IO.File.Delete(System.IO.Path.Combine(b4pdir, "SlhDy.txt"));
					// Uses the shared _main_c1 key, so it needs that key to be free when Exit is
					// chosen.
					htStreams.Add("_main_c1", new CStreamWriter(System.IO.Path.Combine(b4pdir, "SlhDy.txt"),false,System.Text.Encoding.UTF8   ));
					// Lines go out in a fixed order, the six prayers and then the seven weekdays
					// starting with Friday; reading does not depend on this order, only on the
					// exact text of each line.
					if ((LCompareEqual((__main_menu5.Checked.ToString(cul).ToLower(cul)),("true")))){
						((System.IO.StreamWriter)htStreams["_main_c1"]).WriteLine("Fajr Yes");
					} else {
						((System.IO.StreamWriter)htStreams["_main_c1"]).WriteLine("Fajr No" );
					}
					if ((LCompareEqual((__main_menu6.Checked.ToString(cul).ToLower(cul)),("true")))){
						((System.IO.StreamWriter)htStreams["_main_c1"]).WriteLine("Sunr Yes");
					} else {
						((System.IO.StreamWriter)htStreams["_main_c1"]).WriteLine("Sunr No");
					}
					if ((LCompareEqual((__main_menu7.Checked.ToString(cul).ToLower(cul)),("true")))){
						((System.IO.StreamWriter)htStreams["_main_c1"]).WriteLine("Zuhr Yes");
					} else {
						((System.IO.StreamWriter)htStreams["_main_c1"]).WriteLine("Zuhr No");
					}
					if ((LCompareEqual((__main_menu8.Checked.ToString(cul).ToLower(cul)),("true")))){
						((System.IO.StreamWriter)htStreams["_main_c1"]).WriteLine("Asr Yes");
					} else {
						((System.IO.StreamWriter)htStreams["_main_c1"]).WriteLine("Asr No");
					}
					if ((LCompareEqual((__main_menu9.Checked.ToString(cul).ToLower(cul)),("true")))){
						((System.IO.StreamWriter)htStreams["_main_c1"]).WriteLine("Mgrb Yes");
					} else {
						((System.IO.StreamWriter)htStreams["_main_c1"]).WriteLine("Mgrb No");
					}
					if ((LCompareEqual((__main_menu10.Checked.ToString(cul).ToLower(cul)),("true")))){
						((System.IO.StreamWriter)htStreams["_main_c1"]).WriteLine("Isha Yes");
					} else {
						((System.IO.StreamWriter)htStreams["_main_c1"]).WriteLine("Isha No");
					}
					if ((LCompareEqual((__main_menu11.Checked.ToString(cul).ToLower(cul)),("true")))){
						((System.IO.StreamWriter)htStreams["_main_c1"]).WriteLine("Fri Yes");
					} else {
						((System.IO.StreamWriter)htStreams["_main_c1"]).WriteLine("Fri No");
					}
					if ((LCompareEqual((__main_menu12.Checked.ToString(cul).ToLower(cul)),("true")))){
						((System.IO.StreamWriter)htStreams["_main_c1"]).WriteLine("Sat Yes");
					} else {
						((System.IO.StreamWriter)htStreams["_main_c1"]).WriteLine("Sat No");
					}
					if ((LCompareEqual((__main_menu13.Checked.ToString(cul).ToLower(cul)),("true")))){
						((System.IO.StreamWriter)htStreams["_main_c1"]).WriteLine("Sun Yes");
					} else {
						((System.IO.StreamWriter)htStreams["_main_c1"]).WriteLine("Sun No");
					}
					if ((LCompareEqual((__main_menu14.Checked.ToString(cul).ToLower(cul)),("true")))){
						((System.IO.StreamWriter)htStreams["_main_c1"]).WriteLine("Mon Yes");
					} else {
						((System.IO.StreamWriter)htStreams["_main_c1"]).WriteLine("Mon No");
					}
					// Tus is the spelling __main_app_start tests for Tuesday.
					if ((LCompareEqual((__main_menu15.Checked.ToString(cul).ToLower(cul)),("true")))){
						((System.IO.StreamWriter)htStreams["_main_c1"]).WriteLine("Tus Yes");
					} else {
						((System.IO.StreamWriter)htStreams["_main_c1"]).WriteLine("Tus No");
					}
					if ((LCompareEqual((__main_menu16.Checked.ToString(cul).ToLower(cul)),("true")))){
						((System.IO.StreamWriter)htStreams["_main_c1"]).WriteLine("Wed Yes");
					} else {
						((System.IO.StreamWriter)htStreams["_main_c1"]).WriteLine("Wed No");
					}
					if ((LCompareEqual((__main_menu17.Checked.ToString(cul).ToLower(cul)),("true")))){
						((System.IO.StreamWriter)htStreams["_main_c1"]).WriteLine("Thur Yes");
					} else {
						((System.IO.StreamWriter)htStreams["_main_c1"]).WriteLine("Thur No");
					}
					// The writer is closed before the program shuts down, and the key is removed
					// from htStreams.
					if (htStreams.Contains("_main_c1")) { ((IStream)htStreams["_main_c1"]).Close(); htStreams.Remove("_main_c1"); System.GC.Collect(); }
					System.Windows.Forms.Cursor.Current = bool.Parse(("false").ToLower(cul)) ? System.Windows.Forms.Cursors.WaitCursor : System.Windows.Forms.Cursors.Default;
					// Same close path as the missing-companion case in __main_app_start.
					if (mainForm != null) mainForm.Close(); else CloseProgram();
					return "";
				}catch(Exception __ex){
					// Answering Yes in ShowError leaves the program open, so the user can choose
					// Exit again.
					ShowError(__ex,"__main_menu18_click");
					return "";
				}
			}
	
			/// <summary>
			/// Strips appointments that earlier runs added, identified only by the six subject
			/// texts Add to Calendar writes. It makes 11 passes, each removing the first match per
			/// subject, so at most 11 of each subject go per call and any beyond that stay.
			/// __main_menu19_click calls it directly before adding, and no message is shown.
			/// </summary>
			private string __main_delete_old_data()
			{
				string sunriseIndex = "";
				string fajrIndex = "";
				string zuhrIndex = "";
				string asrIndex = "";
				string maghribIndex = "";
				string ishaIndex = "";
				string counter = "";
				try{
					{
						// A new collection is opened on each call; the htControls entry is
						// replaced first because Add would throw on the existing name.
						htControls.Remove("__main_pimcol");
						__main_pimcol = new Email.PimCollection("Appointments");
						htControls.Add("__main_pimcol", __main_pimcol);
						if (!CEnhancedObject.htShemotAzamim.Contains(__main_pimcol))
							CEnhancedObject.htShemotAzamim.Add(__main_pimcol, "__main_pimcol");
						// Example: with 12 leftover Fajr appointments, the 11 passes remove 11 and
						// one remains; with 10, the eleventh pass finds none and skips that
						// removal.
						counter = ("1");
						double limit = 11;
						while ((double.Parse(counter,cul) <= limit))
						{
							// A subject that is not found gives -1, and that removal is skipped
							// for this pass only; later passes search again.
							fajrIndex = (__main_pimcol.FindItem("Subject", "15 minutes to Fajr").ToString(cul));
							if ((!LCompareEqual(fajrIndex,((-1).ToString(cul)))))
							{
								__main_pimcol.RemoveItem(int.Parse((fajrIndex == "" ? 0 : double.Parse(fajrIndex,cul)).ToString(cul)));
							}
							sunriseIndex = (__main_pimcol.FindItem("Subject", "15 minutes to Sunrise").ToString(cul));
							if ((!LCompareEqual(sunriseIndex,((-1).ToString(cul)))))
							{
								__main_pimcol.RemoveItem(int.Parse((sunriseIndex == "" ? 0 : double.Parse(sunriseIndex,cul)).ToString(cul)));
							}
							zuhrIndex = (__main_pimcol.FindItem("Subject", "15 minutes to Zuhr").ToString(cul));
							if ((!LCompareEqual(zuhrIndex,((-1).ToString(cul)))))
							{
								__main_pimcol.RemoveItem(int.Parse((zuhrIndex == "" ? 0 : double.Parse(zuhrIndex,cul)).ToString(cul)));
							}
							asrIndex = (__main_pimcol.FindItem("Subject", "15 minutes to Asr").ToString(cul));
							if ((!LCompareEqual(asrIndex,((-1).ToString(cul)))))
							{
								__main_pimcol.RemoveItem(int.Parse((asrIndex == "" ? 0 : double.Parse(asrIndex,cul)).ToString(cul)));
							}
							maghribIndex = (__main_pimcol.FindItem("Subject", "30 minutes to Maghrib").ToString(cul));
							if ((!LCompareEqual(maghribIndex,((-1).ToString(cul)))))
							{
								__main_pimcol.RemoveItem(int.Parse((maghribIndex == "" ? 0 : double.Parse(maghribIndex,cul)).ToString(cul)));
							}
							ishaIndex = (__main_pimcol.FindItem("Subject", "15 minutes to Isha").ToString(cul));
							if ((!LCompareEqual(ishaIndex,((-1).ToString(cul)))))
							{
								__main_pimcol.RemoveItem(int.Parse((ishaIndex == "" ? 0 : double.Parse(ishaIndex,cul)).ToString(cul)));
							}
							{double next = (double.Parse(counter,cul) + 1);
							counter = (next.ToString(cul));}
						}
					}
				}catch(Exception __ex){
					// The empty result is the same on success and on failure, so the caller cannot
					// tell whether anything was removed.
					ShowError(__ex,"__main_delete_old_data");
					return "";
				}
				return "";
			}
	
			/// <summary>
			/// Toggles the Monday check mark, tested only for Monday rows; Exit saves it as Mon Yes
			/// or Mon No.
			/// </summary>
			private string __main_menu14_click()
			{
				try{
					if (LCompareEqual((__main_menu14.Checked.ToString(cul).ToLower(cul)),("true")))
					{
						__main_menu14.Checked = bool.Parse(("false").ToLower(cul));
					} else {
						__main_menu14.Checked = bool.Parse(("true").ToLower(cul));
					}
				}catch(Exception __ex){
					ShowError(__ex,"__main_menu14_click");
					return "";
				}
				return "";
			}
	
			/// <summary>
			/// Toggles the Thursday check mark; Exit saves it as Thur Yes or Thur No.
			/// </summary>
			private string __main_menu17_click()
			{
				try{
					if (LCompareEqual((__main_menu17.Checked.ToString(cul).ToLower(cul)),("true")))
					{
						__main_menu17.Checked = bool.Parse(("false").ToLower(cul));
					} else {
						__main_menu17.Checked = bool.Parse(("true").ToLower(cul));
					}
				}catch(Exception __ex){
					ShowError(__ex,"__main_menu17_click");
					return "";
				}
				return "";
			}
	
			/// <summary>
			/// Toggles the Isha check mark, which decides whether 15 minutes to Isha appointments
			/// are added; Exit saves it as Isha Yes or Isha No.
			/// </summary>
			private string __main_menu10_click()
			{
				try{
					if (LCompareEqual((__main_menu10.Checked.ToString(cul).ToLower(cul)),("true")))
					{
						__main_menu10.Checked = bool.Parse(("false").ToLower(cul));
					} else {
						__main_menu10.Checked = bool.Parse(("true").ToLower(cul));
					}
				}catch(Exception __ex){
					ShowError(__ex,"__main_menu10_click");
					return "";
				}
				return "";
			}
	
			/// <summary>
			/// Toggles the Sunday check mark; Exit saves it as Sun Yes or Sun No.
			/// </summary>
			private string __main_menu13_click()
			{
				try{
					if (LCompareEqual((__main_menu13.Checked.ToString(cul).ToLower(cul)),("true")))
					{
						__main_menu13.Checked = bool.Parse(("false").ToLower(cul));
					} else {
						__main_menu13.Checked = bool.Parse(("true").ToLower(cul));
					}
				}catch(Exception __ex){
					ShowError(__ex,"__main_menu13_click");
					return "";
				}
				return "";
			}
	
			/// <summary>
			/// Toggles the Sunrise check mark; Exit saves it as Sunr Yes or Sunr No.
			/// </summary>
			private string __main_menu6_click()
			{
				try{
					if (LCompareEqual((__main_menu6.Checked.ToString(cul).ToLower(cul)),("true")))
					{
						__main_menu6.Checked = bool.Parse(("false").ToLower(cul));
					} else {
						__main_menu6.Checked = bool.Parse(("true").ToLower(cul));
					}
				}catch(Exception __ex){
					ShowError(__ex,"__main_menu6_click");
					return "";
				}
				return "";
			}
	
			/// <summary>
			/// Toggles the Asr check mark; Exit saves it as Asr Yes or Asr No.
			/// </summary>
			private string __main_menu8_click()
			{
				try{
					if (LCompareEqual((__main_menu8.Checked.ToString(cul).ToLower(cul)),("true")))
					{
						__main_menu8.Checked = bool.Parse(("false").ToLower(cul));
					} else {
						__main_menu8.Checked = bool.Parse(("true").ToLower(cul));
					}
				}catch(Exception __ex){
					ShowError(__ex,"__main_menu8_click");
					return "";
				}
				return "";
			}
	
			/// <summary>
			/// Toggles the Fajr check mark, which decides whether 15 minutes to Fajr appointments
			/// are added; Exit saves it as Fajr Yes or Fajr No.
			/// </summary>
			private string __main_menu5_click()
			{
				try{
					if (LCompareEqual((__main_menu5.Checked.ToString(cul).ToLower(cul)),("true")))
					{
						__main_menu5.Checked = bool.Parse(("false").ToLower(cul));
					} else {
						__main_menu5.Checked = bool.Parse(("true").ToLower(cul));
					}
				}catch(Exception __ex){
					ShowError(__ex,"__main_menu5_click");
					return "";
				}
				return "";
			}
	
				//Macros
				private void initialize()
				{
					// Registers the 18 subs by name, then builds the form and the menu tree.
					// htSubs.Add throws on a repeated name, so this method can run only once per
					// instance.
					htSubs.Add("__main_menu5_click",new del0(__main_menu5_click));
					htSubs.Add("__main_menu8_click",new del0(__main_menu8_click));
					htSubs.Add("__main_menu6_click",new del0(__main_menu6_click));
					htSubs.Add("__main_menu13_click",new del0(__main_menu13_click));
					htSubs.Add("__main_menu10_click",new del0(__main_menu10_click));
					htSubs.Add("__main_menu17_click",new del0(__main_menu17_click));
					htSubs.Add("__main_menu14_click",new del0(__main_menu14_click));
					// The removal sub is registered like the menu subs, and __main_menu19_click
					// also calls it directly.
					htSubs.Add("__main_delete_old_data",new del0(__main_delete_old_data));
					htSubs.Add("__main_menu18_click",new del0(__main_menu18_click));
					htSubs.Add("__main_app_start",new del0(__main_app_start));
					htSubs.Add("__main_menu11_click",new del0(__main_menu11_click));
					htSubs.Add("__main_menu7_click",new del0(__main_menu7_click));
					htSubs.Add("__main_menu12_click",new del0(__main_menu12_click));
					htSubs.Add("__main_menu9_click",new del0(__main_menu9_click));
					htSubs.Add("__main_menu20_click",new del0(__main_menu20_click));
					htSubs.Add("__main_menu19_click",new del0(__main_menu19_click));
					htSubs.Add("__main_menu16_click",new del0(__main_menu16_click));
					htSubs.Add("__main_menu15_click",new del0(__main_menu15_click));

							// The form is built and registered before any menu, since menu1 and
							// menu2 name it as their parent.
							__main_form1 = new Dbasic.EnhancedControls.CEnhancedForm(this);
							__main_form1.name = "__main_form1";
							__main_form1.Text = "Pocket_Salah_Calendar";
							// FromArgb(-1) is opaque white, with all four channels at 255; the
							// fill then paints that colour over the form's drawing surface before
							// the background bitmap is set.
							__main_form1.BackColor = System.Drawing.Color.FromArgb(-1);
							__main_form1.graphics.FillRectangle (new System.Drawing.SolidBrush(__main_form1.BackColor),0,0,__main_form1.Width,__main_form1.Height);
							// The background image is loaded from an embedded resource by its
							// name.
							__main_form1.MyBitmap = this.Other.GetBitmapFromResource ("b4p.Background3.PNG");
							__main_form1.AddEvents();
							htControls.Add("__main_form1", __main_form1);

							// Menu is the top-level item that holds Exit, Add to Calendar and
							// Remove from Calendar.
							__main_menu1 = new Dbasic.EnhancedControls.CEnhancedMenu(this);
							__main_menu1.name = "__main_menu1";
							__main_menu1.Text = "Menu";
							__main_menu1.Enabled = true;
							__main_menu1.Checked = false;
							__main_menu1.AddToObject("__main_form1");
							__main_menu1.AddEvents();
							htControls.Add("__main_menu1", __main_menu1);

							// Exit; its name matches the sub registered as __main_menu18_click,
							// which saves the marks before closing.
							__main_menu18 = new Dbasic.EnhancedControls.CEnhancedMenu(this);
							__main_menu18.name = "__main_menu18";
							__main_menu18.Text = "Exit";
							__main_menu18.Enabled = true;
							__main_menu18.Checked = false;
							__main_menu18.AddToObject("__main_menu1");
							__main_menu18.AddEvents();
							htControls.Add("__main_menu18", __main_menu18);

							// Add to Calendar; its name matches the sub registered as
							// __main_menu19_click.
							__main_menu19 = new Dbasic.EnhancedControls.CEnhancedMenu(this);
							__main_menu19.name = "__main_menu19";
							__main_menu19.Text = "Add to Calendar";
							__main_menu19.Enabled = true;
							__main_menu19.Checked = false;
							__main_menu19.AddToObject("__main_menu1");
							__main_menu19.AddEvents();
							htControls.Add("__main_menu19", __main_menu19);

							// Remove from Calendar; its name matches the sub registered as
							// __main_menu20_click.
							__main_menu20 = new Dbasic.EnhancedControls.CEnhancedMenu(this);
							__main_menu20.name = "__main_menu20";
							__main_menu20.Text = "Remove from Calendar";
							__main_menu20.Enabled = true;
							__main_menu20.Checked = false;
							__main_menu20.AddToObject("__main_menu1");
							__main_menu20.AddEvents();
							htControls.Add("__main_menu20", __main_menu20);

							// Select holds two submenus: Salah to Add with the prayer items, and
							// Add Only to These Days with the weekday items.
							__main_menu2 = new Dbasic.EnhancedControls.CEnhancedMenu(this);
							__main_menu2.name = "__main_menu2";
							__main_menu2.Text = "Select";
							__main_menu2.Enabled = true;
							__main_menu2.Checked = false;
							__main_menu2.AddToObject("__main_form1");
							__main_menu2.AddEvents();
							htControls.Add("__main_menu2", __main_menu2);

							// Salah to Add is a plain parent item and carries no check mark of its
							// own.
							__main_menu3 = new Dbasic.EnhancedControls.CEnhancedMenu(this);
							__main_menu3.name = "__main_menu3";
							__main_menu3.Text = "Salah to Add";
							__main_menu3.Enabled = true;
							__main_menu3.Checked = false;
							__main_menu3.AddToObject("__main_menu2");
							__main_menu3.AddEvents();
							htControls.Add("__main_menu3", __main_menu3);

							// All six prayer items start checked; __main_app_start may then clear
							// them from the settings file.
							__main_menu5 = new Dbasic.EnhancedControls.CEnhancedMenu(this);
							__main_menu5.name = "__main_menu5";
							__main_menu5.Text = "Fajr";
							__main_menu5.Enabled = true;
							__main_menu5.Checked = true;
							__main_menu5.AddToObject("__main_menu3");
							__main_menu5.AddEvents();
							htControls.Add("__main_menu5", __main_menu5);

							__main_menu6 = new Dbasic.EnhancedControls.CEnhancedMenu(this);
							__main_menu6.name = "__main_menu6";
							__main_menu6.Text = "Sunrise";
							__main_menu6.Enabled = true;
							__main_menu6.Checked = true;
							__main_menu6.AddToObject("__main_menu3");
							__main_menu6.AddEvents();
							htControls.Add("__main_menu6", __main_menu6);

							__main_menu7 = new Dbasic.EnhancedControls.CEnhancedMenu(this);
							__main_menu7.name = "__main_menu7";
							__main_menu7.Text = "Zuhr";
							__main_menu7.Enabled = true;
							__main_menu7.Checked = true;
							__main_menu7.AddToObject("__main_menu3");
							__main_menu7.AddEvents();
							htControls.Add("__main_menu7", __main_menu7);

							__main_menu8 = new Dbasic.EnhancedControls.CEnhancedMenu(this);
							__main_menu8.name = "__main_menu8";
							__main_menu8.Text = "Asr";
							__main_menu8.Enabled = true;
							__main_menu8.Checked = true;
							__main_menu8.AddToObject("__main_menu3");
							__main_menu8.AddEvents();
							htControls.Add("__main_menu8", __main_menu8);

							// Mgrb. is this item's caption; its mark controls the 30-minute
							// Maghrib appointments.
							__main_menu9 = new Dbasic.EnhancedControls.CEnhancedMenu(this);
							__main_menu9.name = "__main_menu9";
							__main_menu9.Text = "Mgrb.";
							__main_menu9.Enabled = true;
							__main_menu9.Checked = true;
							__main_menu9.AddToObject("__main_menu3");
							__main_menu9.AddEvents();
							htControls.Add("__main_menu9", __main_menu9);

							__main_menu10 = new Dbasic.EnhancedControls.CEnhancedMenu(this);
							__main_menu10.name = "__main_menu10";
							__main_menu10.Text = "Isha";
							__main_menu10.Enabled = true;
							__main_menu10.Checked = true;
							__main_menu10.AddToObject("__main_menu3");
							__main_menu10.AddEvents();
							htControls.Add("__main_menu10", __main_menu10);

							// Parent of the seven weekday items; it is registered before them so
							// each child can name it.
							__main_menu4 = new Dbasic.EnhancedControls.CEnhancedMenu(this);
							__main_menu4.name = "__main_menu4";
							__main_menu4.Text = "Add Only to These Days";
							__main_menu4.Enabled = true;
							__main_menu4.Checked = false;
							__main_menu4.AddToObject("__main_menu2");
							__main_menu4.AddEvents();
							htControls.Add("__main_menu4", __main_menu4);

							// The seven weekday items run from Friday through Thursday, and each
							// starts checked.
							__main_menu11 = new Dbasic.EnhancedControls.CEnhancedMenu(this);
							__main_menu11.name = "__main_menu11";
							__main_menu11.Text = "Friday";
							__main_menu11.Enabled = true;
							__main_menu11.Checked = true;
							__main_menu11.AddToObject("__main_menu4");
							__main_menu11.AddEvents();
							htControls.Add("__main_menu11", __main_menu11);

							__main_menu12 = new Dbasic.EnhancedControls.CEnhancedMenu(this);
							__main_menu12.name = "__main_menu12";
							__main_menu12.Text = "Saturday";
							__main_menu12.Enabled = true;
							__main_menu12.Checked = true;
							__main_menu12.AddToObject("__main_menu4");
							__main_menu12.AddEvents();
							htControls.Add("__main_menu12", __main_menu12);

							__main_menu13 = new Dbasic.EnhancedControls.CEnhancedMenu(this);
							__main_menu13.name = "__main_menu13";
							__main_menu13.Text = "Sunday";
							__main_menu13.Enabled = true;
							__main_menu13.Checked = true;
							__main_menu13.AddToObject("__main_menu4");
							__main_menu13.AddEvents();
							htControls.Add("__main_menu13", __main_menu13);

							__main_menu14 = new Dbasic.EnhancedControls.CEnhancedMenu(this);
							__main_menu14.name = "__main_menu14";
							__main_menu14.Text = "Monday";
							__main_menu14.Enabled = true;
							__main_menu14.Checked = true;
							__main_menu14.AddToObject("__main_menu4");
							__main_menu14.AddEvents();
							htControls.Add("__main_menu14", __main_menu14);

							// Tuesday's item; the settings file calls it Tus.
							__main_menu15 = new Dbasic.EnhancedControls.CEnhancedMenu(this);
							__main_menu15.name = "__main_menu15";
							__main_menu15.Text = "Tuesday";
							__main_menu15.Enabled = true;
							__main_menu15.Checked = true;
							__main_menu15.AddToObject("__main_menu4");
							__main_menu15.AddEvents();
							htControls.Add("__main_menu15", __main_menu15);

							__main_menu16 = new Dbasic.EnhancedControls.CEnhancedMenu(this);
							__main_menu16.name = "__main_menu16";
							__main_menu16.Text = "Wednesday";
							__main_menu16.Enabled = true;
							__main_menu16.Checked = true;
							__main_menu16.AddToObject("__main_menu4");
							__main_menu16.AddEvents();
							htControls.Add("__main_menu16", __main_menu16);

							// Thursday, the last control built; after it, every control the subs
							// reach by field or by name exists.
							__main_menu17 = new Dbasic.EnhancedControls.CEnhancedMenu(this);
							__main_menu17.name = "__main_menu17";
							__main_menu17.Text = "Thursday";
							__main_menu17.Enabled = true;
							__main_menu17.Checked = true;
							__main_menu17.AddToObject("__main_menu4");
							__main_menu17.AddEvents();
							htControls.Add("__main_menu17", __main_menu17);
				}
		}
}
