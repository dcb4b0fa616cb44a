/*
 * NUnit tests that run the Windows Forms schedule program inside the test process. They build the
 * main form, call its private event handlers and read or set its private fields by reflection, and
 * pump the message loop so layout, painting and the forms' timers can run. A modal dialog is
 * answered through WhenShown, which has to be armed before the call that opens the dialog, because
 * that call does not return until the dialog closes. Env gives the run a temporary folder and
 * moves any existing SystemPr aside. Settings and sheets are checked by reading back the files the
 * program wrote, through c_Bfs.
 */
using System;
using System.Drawing;
using System.Drawing.Printing;
using System.IO;
using System.Reflection;
using System.Threading;
using System.Windows.Forms;
using NUnit.Framework;

namespace Schedule.Tests
{
	/// <summary>
	/// The program keeps SystemPr beside the running executable (Application.StartupPath); a copy
	/// found there is put aside for the run and put back afterwards.
	/// </summary>
	[SetUpFixture]
	public class Env
	{
		/// <summary>
		/// Application.StartupPath is the folder of the running executable, so under a test runner
		/// this is the runner's folder.
		/// </summary>
		public static string SysPr { get { return Path.Combine(Application.StartupPath, "SystemPr"); } }
		public static string Dir;

		[OneTimeSetUp]
		public void Up()
		{
			// The process id in the folder name keeps two concurrent runs from sharing files.
			Dir = Path.Combine(Path.GetTempPath(), "gantt_tests_" + System.Diagnostics.Process.GetCurrentProcess().Id);
			Directory.CreateDirectory(Dir);
			// An existing _kept copy is left as it is, so a copy set aside by an interrupted
			// earlier run is not overwritten.
			if (File.Exists(SysPr) && !File.Exists(SysPr + "_kept")) File.Move(SysPr, SysPr + "_kept");
		}

		[OneTimeTearDown]
		public void Down()
		{
			// The file the tests wrote has to go first, because File.Move throws when the target
			// already exists.
			if (File.Exists(SysPr)) File.Delete(SysPr);
			if (File.Exists(SysPr + "_kept")) File.Move(SysPr + "_kept", SysPr);
			Directory.Delete(Dir, true);
		}
	}

	[TestFixture, Apartment(ApartmentState.STA)]
	public class GanttTests
	{
		fmSchedule main;
		static readonly DateTime Start = new DateTime(2024, 6, 3);	// 月曜日
		static readonly DateTime End = new DateTime(2024, 7, 12);

		[SetUp]
		public void SetUp()
		{
			// Each test starts with no SystemPr, so what a test reads back was written during that
			// test.
			if (File.Exists(Env.SysPr)) File.Delete(Env.SysPr);
		}

		[TearDown]
		public void TearDown()
		{
			if (main == null) return;
			// 最上位の工程表は閉じるときに保存するので、保存先を与えてダイアログを出さない
			foreach (Form f in main.MdiChildren)
			{
				Set(f, "Edit", false);
				// Only a name without '/' is replaced, so a sheet that was saved under a full path
				// keeps its own file.
				if (((string)Get(f, "FileDirectory")).IndexOf('/') < 0) Set(f, "FileDirectory", Path.Combine(Env.Dir, "closing.sdl"));
			}
			foreach (Form f in Application.OpenForms) if (f is PrintPreviewDialog) { f.Close(); break; }
			// This is armed before Dispose, because a confirmation shown while the form closes
			// blocks until it is answered.
			System.Windows.Forms.Timer answer = WhenShown("MessageBoxForm", delegate(Form f) { f.DialogResult = DialogResult.OK; });
			main.Dispose();
			main = null;
			Pump(100);
			// The timer is disposed even if no message box appeared; if one did, the timer has
			// already stopped and disposed itself.
			answer.Dispose();
		}

		// ---- helpers ----
		static FieldInfo Field(object o, string name)
		{
			// The walk goes up through the base types because GetField with NonPublic does not
			// find private fields declared on a base class.
			for (Type t = o.GetType(); t != null; t = t.BaseType)
			{
				FieldInfo fi = t.GetField(name, BindingFlags.Instance | BindingFlags.NonPublic | BindingFlags.Public);
				if (fi != null) return fi;
			}
			throw new MissingFieldException(o.GetType().Name, name);
		}
		static object Get(object o, string name) { return Field(o, name).GetValue(o); }
		static void Set(object o, string name, object v) { Field(o, name).SetValue(o, v); }
		static object Call(object o, string name, params object[] a)
		{
			// Handlers are called directly with the sender and event arguments that the real event
			// would carry.
			return o.GetType().GetMethod(name, BindingFlags.Instance | BindingFlags.NonPublic | BindingFlags.Public).Invoke(o, a);
		}
		static MouseEventArgs Click(MouseButtons b) { return new MouseEventArgs(b, 1, 5, 5, 0); }

		static void Pump(int ms)
		{
			DateTime end = DateTime.Now.AddMilliseconds(ms);
			// DoEvents runs queued messages and timer ticks while the test waits, and the sleep
			// keeps the loop from spinning.
			while (DateTime.Now < end) { Application.DoEvents(); Thread.Sleep(10); }
		}
		static bool PumpUntil(Func<bool> done)
		{
			DateTime end = DateTime.Now.AddSeconds(10);
			while (!done() && DateTime.Now < end) { Application.DoEvents(); Thread.Sleep(10); }
			// done() is checked once more after the loop, so a condition met right at the
			// ten-second limit still counts as true.
			return done();
		}
		static T Open<T>() where T : Form
		{
			foreach (Form f in Application.OpenForms) if (f is T && f.Visible) return (T)f;
			return null;
		}
		/// <summary>Acts on the next modal window whose type name is given, once it is shown.</summary>
		static System.Windows.Forms.Timer WhenShown(string typeName, Action<Form> act)
		{
			// The Windows Forms timer ticks on the UI thread, and it keeps ticking while a modal
			// dialog runs its own message loop. Matching on the type name reaches window classes
			// the test cannot reference, such as MessageBoxForm.
			System.Windows.Forms.Timer t = new System.Windows.Forms.Timer();
			t.Interval = 100;
			t.Tick += delegate
			{
				foreach (Form f in Application.OpenForms)
				{
					if (f.GetType().Name != typeName || !f.Visible) continue;
					// The timer stops before it acts, so each armed timer handles exactly one
					// window, and a later dialog needs a timer of its own.
					t.Stop(); t.Dispose(); act(f); return;
				}
			};
			t.Start();
			return t;
		}
		static SystemPrm8 ReadSp() { return (SystemPrm8)new c_Bfs(Env.SysPr).Read(); }

		fmSchedule StartProgram(string arg)
		{
			main = new fmSchedule(arg);
			main.Show();
			Pump(200);
			return main;
		}
		/// <summary>ファイル→新規作成 の後、カレンダーで期間をドラッグした時と同じ処理を通す。</summary>
		fmKotei NewSheet(string name, DateTime s, DateTime e)
		{
			StartProgram("");
			MonthCalendar mc = new MonthCalendar();
			// The default MaxSelectionCount is 7 days, while Start to End covers 40 days counting
			// both ends, so the limit is raised.
			mc.MaxSelectionCount = 400;
			main.Controls.Add(mc);
			// The range goes onto the calendar and into the event args, as a real drag would set
			// both.
			mc.SelectionRange = new SelectionRange(s, e);
			Set(main, "FileDirectory", name);
			Set(main, "Mc", mc);
			Call(main, "Mc_DateSelected", mc, new DateRangeEventArgs(s, e));
			fmKotei k = (fmKotei)main.MdiChildren[0];
			// This waits up to ten seconds for the sheet to set FormInit, and fails the test if it
			// never does.
			Assert.IsTrue(PumpUntil(delegate { return (bool)Get(k, "FormInit"); }));
			Pump(300);
			return k;
		}
		/// <summary>保存ラベルを押し、保存ダイアログが出たら名前 name で保存する。ダイアログが出たかを返す。</summary>
		static bool SaveAs(fmKotei k, string name)
		{
			// fileNameComboBox and openSaveButton are private fields of the SaveFileDialog
			// implementation in use.
			SaveFileDialog dlg = (SaveFileDialog)Get(k, "saveFileDialog1");
			bool asked = false;
			WhenShown("DialogForm", delegate(Form f)
			{
				asked = true;
				((ComboBox)Get(dlg, "fileNameComboBox")).Text = name;
				((Button)Get(dlg, "openSaveButton")).PerformClick();
			});
			Call(k, "lbl_Save_MouseDown", Get(k, "lbl_Save"), Click(MouseButtons.Left));
			// asked is already final here, because lbl_Save_MouseDown returns only after a dialog
			// it opened has closed.
			return asked;
		}
		static Parameter Pr(fmKotei k) { return (Parameter)Get(k, "pr"); }
		static TextBoxU Bar(fmKotei k, int i) { return ((TextBoxU[])Get(k, "UnitBox"))[i]; }
		/// <summary>工程のダブルクリックで子工程表を作り（確認は OK）、開いた子工程表を閉じる。</summary>
		void AddChild(fmKotei k, int i)
		{
			WhenShown("MessageBoxForm", delegate(Form f) { f.DialogResult = DialogResult.OK; });
			Set(k, "f", i);
			Call(k, "UnitBox_DoubleClick", Bar(k, i), EventArgs.Empty);
			// The child sheet opens as the second MDI child of the main form.
			Assert.AreEqual(2, main.MdiChildren.Length, "子工程表が開く");
			fmKotei child = (fmKotei)main.MdiChildren[1];
			Pump(300);
			Call(child, "lbl_Close_MouseDown", Get(child, "lbl_Close"), Click(MouseButtons.Left));
			// The child is done closing once the main form has one child again and the parent is
			// enabled again.
			Assert.IsTrue(PumpUntil(delegate { return main.MdiChildren.Length == 1 && k.Enabled; }));
			Pump(300);
		}
		/// <summary>画像コピーと同じ取り込み（クリップボードへ渡す画像）</summary>
		static Bitmap Capture(Form f, int x, int y, int w, int h)
		{
			ImageOutPut io = new ImageOutPut(f);
			io.SetClipboard(x, y, w, h);
			return (Bitmap)Get(io, "memoryImage");
		}
		/// <summary>工程表ウィンドウを取り込み、コントロール c の中の点 p の色を読む。</summary>
		static Color PixelAt(fmKotei k, Control c, Point p)
		{
			// The capture starts 5 px to the left of and 24 px above the window's client origin.
			// The same offsets are added back below, so client point (100, 50) is read at bitmap
			// pixel (105, 74).
			Bitmap bmp = Capture(k, -5, -24, 12, 28);
			Point q = k.PointToClient(c.PointToScreen(p));
			return bmp.GetPixel(q.X + 5, q.Y + 24);
		}
		/// <summary>
		/// Two colours count as near when the differences of their channels add up to less than 24.
		/// For example, (255,0,0) and (240,5,0) differ by 15+5+0=20, so they are near.
		/// </summary>
		static bool Near(Color a, Color b) { return Math.Abs(a.R - b.R) + Math.Abs(a.G - b.G) + Math.Abs(a.B - b.B) < 24; }
		static bool Contains(Bitmap bmp, Color c)
		{
			for (int y = 0; y < bmp.Height; y++)
				for (int x = 0; x < bmp.Width; x++)
					if (Near(bmp.GetPixel(x, y), c)) return true;
			return false;
		}

		// ---- 起動 ----
		[Test]
		public void FirstStartWritesSystemPrWithDefaults()
		{
			StartProgram("");
			SystemPrm8 sp = ReadSp();
			// A first start with no SystemPr file writes the default values checked here.
			Assert.AreEqual(new[] { "調査", "企画", "設計", "製作", "納入", "検収" }, sp.Name);
			Assert.AreEqual(150, sp.ScrollPitch);
			Assert.AreEqual(600, sp.TableWidth);
			Assert.IsNotEmpty(sp.PassWord);
			Assert.AreEqual(sp.PassWord, sp.PassWordB);
		}

		[Test]
		public void OlderSystemPrmRecordIsConverted()
		{
			SystemPrm old = new SystemPrm();
			old.TitleWidth = 120; old.TableWidth = 700; old.UnitHeight = 22; old.fmLeft = 40; old.fmTop = 30;
			old.fmWidth = 700; old.fmHeight = 500; old.Font = new Font("MS UI Gothic", 9);
			old.PassWord = old.PassWordB = "ABC"; old.Name = new[] { "a", "b", "c", "d", "e" };
			new c_Bfs(Env.SysPr).Write(old);
			StartProgram("");
			SystemPrm8 sp = ReadSp();
			Assert.AreEqual(120, sp.TitleWidth);
			Assert.AreEqual("ABC", sp.PassWord);
			// A record in the older format has five names, and a sixth empty name is added when it
			// is converted.
			Assert.AreEqual(new[] { "a", "b", "c", "d", "e", "" }, sp.Name);
			Assert.AreEqual(150, sp.ScrollPitch);
			Assert.IsTrue(sp.rbMemo);
		}

		// ---- 新規作成 ----
		[Test]
		public void NewSheetOpensWithOneBarAndIsSizedByMoveWindow()
		{
			fmKotei k = NewSheet("sheet", Start, End);
			Parameter pr = Pr(k);
			Assert.AreEqual(1, pr.arParameter.Length);
			Assert.AreEqual(0, pr.Holiday[4]);
			Assert.AreEqual(1, pr.Holiday[5], "土曜日");
			Assert.AreEqual(2, pr.Holiday[6], "日曜日");
			Assert.AreEqual(new Size((int)Get(k, "RectWidth"), (int)Get(k, "RectHeight")), k.Size);
			Assert.AreNotEqual(548, k.ClientSize.Width, "設計時の大きさのまま");
		}

		// ---- 保存と開く ----
		[Test]
		public void SavedSheetOpensAgainWithItsBars()
		{
			fmKotei k = NewSheet("saved", Start, End);
			Call(k, "lbl_AddUnit_MouseDown", Get(k, "lbl_AddUnit"), Click(MouseButtons.Left));
			string path = Path.Combine(Env.Dir, "saved.sdl");
			// The first save of an edited sheet asks for a file name, and the dialog is filled in
			// with path.
			Assert.IsTrue(SaveAs(k, path), "編集後は保存先を聞く");
			Assert.IsTrue(((Parameter)new c_Bfs(path).Read()).OnEdit, "開いている間は編集中の印");
			// さらに編集して閉じ、保存先を聞かれたら取り消す：ファイルは保存時のまま、編集中の印は外れる
			Call(k, "lbl_AddUnit_MouseDown", Get(k, "lbl_AddUnit"), Click(MouseButtons.Left));
			bool asked = false;
			// Both answers are armed before Dispose: cancelling the save dialog leaves the file as
			// it was saved, and any message box is answered OK.
			WhenShown("DialogForm", delegate(Form f) { asked = true; f.DialogResult = DialogResult.Cancel; });
			WhenShown("MessageBoxForm", delegate(Form f) { f.DialogResult = DialogResult.OK; });
			main.Dispose();
			Assert.IsTrue(asked);
			Assert.IsFalse(((Parameter)new c_Bfs(path).Read()).OnEdit, "閉じると解放");

			StartProgram(path);
			k = (fmKotei)main.MdiChildren[0];
			// The sheet opened from path holds the two bars it had when saved, not the third one
			// added afterwards.
			Assert.AreEqual(2, Pr(k).arParameter.Length);
			Assert.AreEqual(Start, Pr(k).StartDay);
			Assert.AreEqual("saved", k.Text);
		}

		[Test]
		public void SaveIntoFolderWithDotKeepsFolder()
		{
			fmKotei k = NewSheet("dotted", Start, End);
			// The folder name x.abc contains a dot, which checks that the saved path gets .sdl
			// added and keeps the folder intact.
			string dir = Path.Combine(Path.Combine(Env.Dir, "x.abc"), "data");
			Directory.CreateDirectory(dir);
			SaveAs(k, Path.Combine(dir, "k1"));
			Assert.IsTrue(File.Exists(Path.Combine(dir, "k1.sdl")));
			Assert.AreEqual(Path.Combine(dir, "k1.sdl"), Get(k, "FileDirectory"));
		}

		// ---- 工程の右クリックメニュー ----
		[Test]
		public void RightClickAfterToolbarClickActsOnThatBar()
		{
			fmKotei k = NewSheet("rclick", Start, End);
			Call(k, "lbl_AddUnit_MouseDown", Get(k, "lbl_AddUnit"), Click(MouseButtons.Left));
			// Mono ではラベルを押した後も左ボタンが押されたままとみなされ、右クリックは Left|Right で届く
			Call(Bar(k, 1), "OnMouseDown", Click(MouseButtons.Left | MouseButtons.Right));
			Call(Get(k, "contextMenu1"), "OnPopup", EventArgs.Empty);
			((MenuItem)Get(k, "smI3")).PerformClick();
			Parameter pr = Pr(k);
			Assert.AreEqual(3, pr.arParameter.Length);
			// The new bar is inserted with Order 1, and the bar that was right-clicked moves down
			// to Order 2.
			Assert.AreEqual(1, pr.arParameter[2].Order, "右クリックした2本目の上に挿入");
			Assert.AreEqual(2, pr.arParameter[1].Order);
		}

		// ---- 工程の編集 ----
		[Test]
		public void TypingInBarDoesNotStretchBarsWithoutPress()
		{
			fmKotei k = NewSheet("typing", Start, End);
			Call(k, "lbl_AddUnit_MouseDown", Get(k, "lbl_AddUnit"), Click(MouseButtons.Left));
			int width = Bar(k, 1).Width;
			Bar(k, 1).Text = "a";
			k.Refresh();	// 描画のたびに MouseMode は "stretch" になる
			// A move with no button pressed must leave the other bar's width unchanged, even
			// though the repaint set the mouse mode to stretch.
			Call(k, "UnitBox_MouseMove", Bar(k, 0), new MouseEventArgs(MouseButtons.None, 0, 3, 5, 0));
			Assert.AreEqual(width, Bar(k, 1).Width);
		}

		[Test]
		public void CancelledDeletionKeepsBarAndItsSubSchedule()
		{
			fmKotei k = NewSheet("delete", Start, End);
			Call(k, "lbl_AddUnit_MouseDown", Get(k, "lbl_AddUnit"), Click(MouseButtons.Left));
			AddChild(k, 0);
			Set(k, "cf", 0);
			// 子工程を削除：OK、工程を削除：キャンセル
			WhenShown("MessageBoxForm", delegate(Form f)
			{
				f.DialogResult = DialogResult.OK;
				// The second timer is armed only once the first box has been answered, so the
				// first question gets OK and the second gets Cancel.
				WhenShown("MessageBoxForm", delegate(Form g) { g.DialogResult = DialogResult.Cancel; });
			});
			Call(k, "smI4_Click", null, EventArgs.Empty);
			Assert.AreEqual(2, Pr(k).arParameter.Length);
			Assert.IsNotNull(Pr(k).arParameter[0].arParameter, "子工程は残る");
		}

		// ---- 期間変更 ----
		[Test]
		public void EndDayChangeWalksEachSubScheduleByItsOwnRows()
		{
			fmKotei k = NewSheet("endday", Start, End);
			Parameter bar = Pr(k).arParameter[0];
			// The bar gets two child rows directly, so the end-day change has a sub-schedule to
			// walk through.
			bar.arParameter = new Parameter[] {
				new Parameter(0, bar.StartDay, bar.StartDay, ""), new Parameter(1, bar.StartDay, bar.StartDay, "") };
			WhenShown("MessageBoxForm", delegate(Form f) { f.DialogResult = DialogResult.OK; });
			Call(k, "lbl_EndDay_MouseDown", Get(k, "lbl_EndDay"), Click(MouseButtons.Left));
			MonthCalendar mc = (MonthCalendar)Get(k, "Mc");
			mc.SetDate(End.AddDays(-3));
			Call(k, "Mc_DateSelected", mc, new DateRangeEventArgs(End.AddDays(-3), End.AddDays(-3)));
			Assert.AreEqual(End.AddDays(-3), Pr(k).EndDay);
			Assert.AreEqual(2, bar.arParameter.Length);
		}

		// ---- 子工程 ----
		[Test]
		public void BarWithSubScheduleIsFramedInItsChildColor()
		{
			fmKotei k = NewSheet("child", Start, End);
			TextBoxU bar = Bar(k, 0);
			Panel table = (Panel)Get(k, "plTable");
			// This point lies one pixel to the right of the bar, inside the table panel, where the
			// frame of a bar with a child schedule is drawn.
			Point outside = new Point(bar.Right + 1, bar.Top + bar.Height / 2);
			Assert.IsFalse(Near(Color.Red, PixelAt(k, table, outside)));
			AddChild(k, 0);
			Assert.IsNotNull(Pr(k).arParameter[0].arParameter);
			Assert.IsTrue(Near(Color.Red, PixelAt(k, table, outside)));
		}

		// ---- 休日 ----
		[Test]
		public void DayLabelClickChangesHolidayInSheetAndChildren()
		{
			fmKotei k = NewSheet("holiday", Start, End);
			AddChild(k, 0);
			Label day = ((Label[])Get(k, "lday"))[0];
			Call(k, "lday_MouseDown", day, Click(MouseButtons.Left));
			Assert.AreEqual(1, Pr(k).Holiday[0]);
			Assert.AreEqual(Color.LightPink, day.BackColor);
			// The holiday change reaches the bar's own Holiday table and also its child's, one
			// level further down.
			Assert.AreEqual(1, Pr(k).arParameter[0].Holiday[0]);
			Assert.AreEqual(1, Pr(k).arParameter[0].arParameter[0].Holiday[0]);
			Assert.IsTrue((bool)Get(k, "Edit"));
		}

		// ---- 設定 ----
		[Test]
		public void SettingsOkIsSavedAndUsedByNewSheets()
		{
			StartProgram("");
			string password = ReadSp().PassWord;
			// This is armed before mI2_SetUp_Click, which opens fmSystem modally and returns only
			// after OK has been pressed.
			WhenShown("fmSystem", delegate(Form f)
			{
				((NumericUpDown)Get(f, "nudTitleWidth")).Value = 160;
				((NumericUpDown)Get(f, "nudWidenPitch")).Value = 222;
				((TextBox[])Get(f, "tbName"))[0].Text = "試験";
				((Button)Get(f, "btnOK")).PerformClick();
			});
			Call(main, "mI2_SetUp_Click", null, EventArgs.Empty);
			SystemPrm8 sp = ReadSp();
			Assert.AreEqual(160, sp.TitleWidth);
			// Saving the settings must keep the password that was already stored in SystemPr.
			Assert.AreEqual(password, sp.PassWord);
			main.Dispose();

			fmKotei k = NewSheet("settings", Start, End);
			Assert.AreEqual(160, Pr(k).TitleWidth);
			Assert.AreEqual(222, (int)Get(k, "WidenPitch"));
			Assert.AreEqual("試験", ((MenuItem)Get(k, "menuItem1")).Text);
		}

		// ---- 工程挿入（取込み） ----
		[Test]
		public void ImportedSheetIsInsertedAsBarShiftedToStartDay()
		{
			fmKotei k = NewSheet("import", Start, End);
			string dir = Path.Combine(Env.Dir, "inport");
			Directory.CreateDirectory(dir);
			// The source sheet covers 19 days, and its child starts 4 days after the sheet's
			// start.
			Parameter saved = new Parameter(0, new DateTime(2024, 1, 1), new DateTime(2024, 1, 20), "");
			saved.Text = "取込元";
			saved.arParameter = new Parameter[] { new Parameter(0, new DateTime(2024, 1, 5), new DateTime(2024, 1, 8), "") };
			new c_Bfs(Path.Combine(dir, "old.sdl")).Write(saved);
			SystemPrm8 sp = ReadSp();
			sp.InportFileDirectory = dir;
			new c_Bfs(Env.SysPr).Write(sp);

			WhenShown("fmPrInport", delegate(Form f) { ((Button)Get(f, "btnOK")).PerformClick(); });
			Set(k, "cf", 0);
			Call(k, "smI10_Click", null, EventArgs.Empty);
			Parameter pr = Pr(k);
			Assert.AreEqual(2, pr.arParameter.Length);
			Parameter bar = pr.arParameter[1];
			Assert.AreEqual("取込元", bar.Text);
			Assert.AreEqual(Start, bar.StartDay);
			// The inserted bar keeps the source's length, so it ends 19 days after Start, and its
			// child keeps its 4-day offset.
			Assert.AreEqual(Start.AddDays(19), bar.EndDay);
			Assert.AreEqual(Start.AddDays(4), bar.arParameter[0].StartDay);
			Assert.AreEqual(0, bar.Order);
			// The imported bar takes Order 0, and the bar that was there before moves to Order 1.
			Assert.AreEqual(1, pr.arParameter[0].Order);
		}

		// ---- 印刷・コピー ----
		[Test]
		public void PrintPreviewDocumentPrintsTheSheetPicture()
		{
			fmKotei k = NewSheet("print", Start, End);
			Call(k, "lbl_Output_MouseDown", Get(k, "lbl_Output"), Click(MouseButtons.Left));
			Assert.IsTrue(PumpUntil(delegate { return Open<PrintPreviewDialog>() != null; }));
			PrintDocument doc = Open<PrintPreviewDialog>().Document;
			// The print test needs a default printer. PreviewPrintController draws the pages into
			// images without sending anything to the printer.
			Assert.IsTrue(doc.PrinterSettings.IsValid, "既定のプリンター");
			PreviewPrintController pc = new PreviewPrintController();
			doc.PrintController = pc;
			doc.Print();
			PreviewPageInfo[] pages = pc.GetPreviewPageInfo();
			Assert.AreEqual(1, pages.Length);
			Assert.IsTrue(Contains((Bitmap)pages[0].Image, Pr(k).arParameter[0].bColor), "工程の色が印刷される");
			// 代わりのプリンター（cups-pdf）へ印刷すると PDF ができる
			string pdfs = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.UserProfile), "PDF");
			// One second is taken off so that a PDF stamped within the same second as this line
			// still counts as new.
			DateTime before = DateTime.Now.AddSeconds(-1);
			doc.PrintController = new StandardPrintController();
			doc.Print();
			Func<string> made = delegate
			{
				if (Directory.Exists(pdfs)) foreach (string f in Directory.GetFiles(pdfs, "*.pdf")) if (File.GetLastWriteTime(f) > before) return f;
				return null;
			};
			Assert.IsTrue(PumpUntil(delegate { return made() != null; }), "PDF が書かれる");
			// made() is called again to find the new PDF, which is then deleted.
			File.Delete(made());
		}

		[Test]
		public void ImageCopyTakesPictureOfWindow()
		{
			fmKotei k = NewSheet("copy", Start, End);
			Call(main, "mI0_6_Copy_Click", null, EventArgs.Empty);
			Pump(300);
			// 画像コピーと同じ引数で取り込む（Mono の X11 クリップボードは画像を読み返せない）
			Bitmap bmp = Capture(main, -5, -6, 12, 50);
			// The captured bitmap must have the same size as the whole main window.
			Assert.AreEqual(main.Size, bmp.Size);
			Assert.IsTrue(Contains(bmp, Pr(k).arParameter[0].bColor), "工程の色が写る");
		}
	}
}
