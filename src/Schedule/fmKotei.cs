/*
 * Shows one level of a schedule tree (the Parameter pr) as a bar chart and lets the user edit it.
 * The chart has month, day or hour header rows, a title column of TitleBox text boxes, and one
 * TextBoxU bar per child entry in pr.arParameter. Mouse drags on a bar are snapped to the column
 * grid and written back to the child's StartDay, EndDay and Order, and any bars linked through
 * FollowUp are carried along. Double-clicking a bar opens another fmKotei on that child's own
 * arParameter as a further MDI child and disables this one until it closes. Grid lines are painted
 * straight onto the panels through CreateGraphics, deferred by the timers tm_DrawLine and tm_rag.
 * Nothing is drawn or resized until tm_MoveWindow's first tick sets FormInit.
 */
namespace Schedule {
using System;
using System.Drawing;
using System.Drawing.Printing;
using System.ComponentModel;
using System.Resources;
using System.Windows.Forms;
using System.Runtime.InteropServices;

public partial class fmKotei : System.Windows.Forms.Form {
	/// <summary>
	/// Lower bound in pixels for RectWidth: ReSizeForm widens BoxPitch until the window reaches it,
	/// and lblNarrow_MouseDown clamps to it.
	/// </summary>
	const int FormMinWidth=550;
	/// <summary>
	/// Stays false until tm_MoveWindow_Tick. DrawLine, DrawSubScheduleLine and ReSizeForm return
	/// early while it is false, and fmKotei_SizeChanged only marks the sheet as edited once it is
	/// true, so size changes made during construction do not count as edits.
	/// </summary>
	bool		 FormInit = false;
	/// <summary>
	/// Window size the form should have; SetWindowBounds pushes RectWidth and RectHeight to the
	/// window, and most layout changes adjust these first.
	/// </summary>
	int          RectWidth;
	int          RectHeight;
	/// <summary>
	/// Settings read from the SystemPr file next to the executable. They supply WidenPitch, the six
	/// preset title names for contextMenu2, and the rbMemo/rbTitle choice of bar tooltip.
	/// </summary>
	SystemPrm8 sp;
	/// <summary>
	/// pr is the schedule level this form shows, and each of its arParameter entries becomes one
	/// bar. ippr receives a schedule chosen for import.
	/// </summary>
	Parameter  pr,ippr;
	/// <summary>
	/// TitleBox, UnitBox and lblDevide are indexed by position in pr.arParameter, not by screen
	/// row. Each box's Name holds that index as text, and the event handlers parse it back.
	/// </summary>
	TextBox[]    TitleBox;
	TextBoxU[]   UnitBox;
	Label[]      lmonth;
	Label[]      lday;
	Label[]      lhour;
	/// <summary>
	/// One-pixel blue labels in the title column; ReSizeUnitBox gives each the title width when its
	/// row's Line flag is set and width 0 otherwise.
	/// </summary>
	Label[]      lblDevide;
	/// <summary>
	/// Label currently shown pressed. SetLabelStyleFlat undoes exactly the shift made by
	/// SetLabelStyleDepress, so every depress must be followed by one flat on the same label.
	/// </summary>
	Label        TempLabel;
	Form fmSchedule;
	Panel pl;
	MonthCalendar Mc;
	/// <summary>
	/// Grants the extra child-line menu items, the import menu item, and automatic extension of the
	/// date range when importing.
	/// </summary>
	bool PassWordRight=false;
	/// <summary>
	/// When set, opening a sub-schedule hides this form and places the child over it instead of
	/// cascading it below the clicked row.
	/// </summary>
	bool OnlyOne = false;
	/// <summary>
	/// Set by most user edits. SaveData shows the save dialog only when it is set, and otherwise
	/// writes silently to FileDirectory.
	/// </summary>
	bool Edit = false;
	int  WidenPitch=0;
	int clickX = 0;
	int clickY = 0;
	/// <summary>
	/// Inclusive count of calendar days in pr. A value of 1 selects the hourly view (pr.lblLines
	/// 3).
	/// </summary>
	int Days;
	/// <summary>
	/// Sub-steps per hour in the hourly view. In that view one day of child date arithmetic is one
	/// step, so 24 * 6 = 144 columns span the day, and a six-day child range covers one hour.
	/// </summary>
	int MinStep = 6;
	/// <summary>
	/// DrawLine clears both panels only when DrawRag is 0, then counts up and wraps at MaxDrawRag.
	/// Setting DrawRag to 0 forces a full clear on the next draw. MaxDrawRag drops to 5 while a
	/// linked bar is dragged, so stale link lines are wiped sooner.
	/// </summary>
	int DrawRag = 0;
	int MaxDrawRag = 20;
	/// <summary>
	/// Pixel width of one grid column. In the daily view a column is one day; after ReSizeForm in
	/// the hourly view it is one sub-hour step.
	/// </summary>
	int BoxPitch;
	int UnitHeight;
	int Splitter1Left = 0;
	int TempBaseWidth = 0;
	int HeightMargin = 48;
	int WidthMargin = 10;
	Color  ChildLineColor;
	int    ChildLineWidth;
	/// <summary>
	/// f is the index of the bar being dragged and cf the bar or title whose context menu is open;
	/// -1 means none. Menu handlers reset cf after use.
	/// </summary>
	int f = -1 ;
	int cf = -1 ;
	/// <summary>
	/// Direction (+1 down, -1 up) in which Moveaside pushes bars that share a row with a dropped
	/// bar; UnitBoxLocationAdjust sets it from the move direction.
	/// </summary>
	int Vektor = 0;
	int VacantLine = 0;
	/// <summary>
	/// Mode strings: PrintMode "print"/"copy", MouseMode "move"/"stretch"/"", McMode
	/// "startday"/"endday", and SaveMode "Quit" when the form is being disposed.
	/// </summary>
	string PrintMode;
	string MouseMode;
	string McMode;
	string SaveMode;
	/// <summary>
	/// Path of the saved schedule. A value without a directory separator means the sheet has never
	/// been saved.
	/// </summary>
	string FileDirectory="";
	ToolTip tp = new ToolTip();
	/// <summary>
	/// Win32 call that sets position and size in one step. SetWindowBounds follows it with
	/// UpdateBounds so the form's own bounds properties agree with the window.
	/// </summary>
	[DllImport("user32.dll")] static extern bool MoveWindow(IntPtr hWnd, int X, int Y, int nWidth, int nHeight, bool bRepaint);
	/// <summary>
	/// Parameters: oo is OnlyOne, fd the file path (empty for sub-schedules), prm the level to
	/// show, Parent the MDI parent, x/y the position, and pwr the PassWordRight flag. The order of
	/// the setup steps below matters because each one uses values computed by the step before.
	/// </summary>
	public fmKotei(bool oo, string fd,Parameter prm,Form Parent,int x,int y,bool pwr) {
		InitializeComponent();
		// Raises the designer limit of 2000 x 600 so lblWiden can grow the window up to 5000
		// pixels wide.
		MaximumSize = new System.Drawing.Size(5000,800);
		PassWordRight = pwr;
		OnlyOne       = oo;
		pr = prm;
		FileDirectory = fd;

		// A directory with no path separator is a fresh, unsaved sheet, so it starts out as edited and
		// the first save asks for a file.
		if(fd.IndexOf(System.IO.Path.DirectorySeparatorChar)==-1) Edit=true;

		lblBar.BackColor=lbl_to.BackColor = pr.bColor;
		tbMemo.Font = pr.pFont;
		tbMemo.Text = pr.Memo;
		tbHeight.Font = pr.pFont;
		ChildLineColor = pr.cColor;
		ChildLineWidth = pr.cWidth;
		tp.Active = true; //ToolTip制御を有効にする
		// 表関連処理
		UnitHeight      = pr.UnitHeight;
		// A title column of width 0 hides it; the bars then carry the row text themselves (see
		// InitializeUnitBox).
		if(pr.ShowTitle) plTitle.Width = pr.TitleWidth;
		else            plTitle.Width = 0;
		//親フォーム設定処理
		MdiParent = fmSchedule = Parent;
		this.Text = pr.Text;
		// pr.OnEdit comes from the stored file, so this marker shows when the file was saved while
		// open in another session.
		if(pr.OnEdit) this.Text +=" (編集中)";
		//フォームサイズ処理
		Days         = (int)(pr.EndDay - pr.StartDay).TotalDays + 1;
		// Column width from the stored table width, e.g. 620 px over 31 days gives 20 px per day.
		BoxPitch   = pr.TableWidth / Days;
		// For a single day the width is rounded down to a multiple of 144 (24 hours x 6 steps),
		// e.g. 700 gives 700/24 = 29, then 29/6 = 4, then 4*144 = 576.
		if(Days == 1) {
			BoxPitch = BoxPitch / 24 / MinStep;
			BoxPitch = BoxPitch * 24 * MinStep;
		}
		Left             = x;
		Top              = y;
		// Width is title column + grid + margin, e.g. 112 + 20*31 + 10 = 742.
		RectWidth        = plTitle.Width + BoxPitch * Days + WidthMargin;
		// Height is margin plus header rows plus one row per child, e.g. 48 + (2 + 5) * 20 = 188.
		RectHeight       = HeightMargin + (pr.lblLines + pr.arParameter.Length )
							                    * UnitHeight;
		tbMemo.Height = UnitHeight * pr.lblLines - 1;

		// SetDaylbl must run before CreateBoxes: it sets pr.lblLines and, in the hourly view,
		// divides BoxPitch by 24, and bar positions depend on both values. ReSizeForm later
		// recomputes the pitch per sub-step.
		SetDaylbl();
		CreateBoxes();
		SetSpanlbl();
		//子工程用情報初期化
		f = -1;
		McMode="";
		// Only the top-level form (the sole MDI child) gets the coloured bar, the Save button and
		// date tooltips. The date labels' handlers likewise refuse to act when more than one child
		// is open.
		if(fmSchedule.MdiChildren.Length==1) {
			lblBar.BackColor =
				lbl_to.BackColor = Color.Cornsilk;
			lbl_Save.Visible = true;
			tp.SetToolTip(this.lbl_StartDay,"開始日を変更します");
			tp.SetToolTip(this.lbl_EndDay,"終了日を変更します");
		}
		// The settings file is read on every construction, so edits to it take effect for forms
		// opened afterwards.
		c_Bfs cs = new c_Bfs(Application.StartupPath + "\\SystemPr");
		sp = (SystemPrm8)cs.Read();
		WidenPitch = sp.WidenPitch;
		menuItem1.Text = sp.Name[0];
		menuItem2.Text = sp.Name[1];
		menuItem3.Text = sp.Name[2];
		menuItem4.Text = sp.Name[3];
		menuItem5.Text = sp.Name[4];
		menuItem6.Text = sp.Name[5];
		cs.Dispose();
		// A 1 ms one-shot tick applies the final bounds once the window exists and then sets
		// FormInit, enabling drawing.
		tm_MoveWindow.Start();
	}
	/// <summary>
	/// Closing the top-level form saves with SaveMode "Quit". Closing a sub-schedule re-enables and
	/// shows the form at index siz-2, which relies on sub-schedules being opened one at a time so
	/// that the parent sits just before this form in MdiChildren.
	/// </summary>
	protected override void Dispose( bool disposing ) {
		SaveMode="Quit";
		int siz = this.fmSchedule.MdiChildren.Length;
		if(siz == 1) {
			SaveData();
		}
		else {
			fmSchedule.MdiChildren[siz-2].Enabled = true;
			fmSchedule.MdiChildren[siz-2].Visible = true;
		}
		if(disposing&&components!=null) {
			components.Dispose();
		}
		base.Dispose(disposing);
	}
	#region InitializeComponent
	private System.Windows.Forms.Label lblBar;
	private System.Windows.Forms.Label lbl_Save;
	private System.Windows.Forms.Label lbl_AddUnit;
	private System.Windows.Forms.Label lbl_Close;
	private System.Windows.Forms.Label lbl_to;
	private System.Windows.Forms.ContextMenu contextMenu1;
	private System.Windows.Forms.MenuItem smI1;
	private System.Windows.Forms.MenuItem smI3;
	private System.Windows.Forms.Timer tm_rag;
	private System.Windows.Forms.ColorDialog colorDialog1;
	private System.Windows.Forms.FontDialog fontDialog1;
	private System.Windows.Forms.Label lbl_StartDay;
	private System.Windows.Forms.Label lbl_EndDay;
	private System.Windows.Forms.MenuItem smI2;
	private System.Windows.Forms.Panel plBase;
	private System.Windows.Forms.Panel plTitle;
	private System.Windows.Forms.Splitter splitter1;
	private System.Windows.Forms.TextBox tbMemo;
	private System.Windows.Forms.MenuItem smI4;
	private System.Windows.Forms.Label lbl_Output;
	private System.Windows.Forms.MenuItem smI5;
	private System.Windows.Forms.MenuItem smI6;
	private System.Windows.Forms.MenuItem smI7;
	private System.Windows.Forms.SaveFileDialog saveFileDialog1;
	private System.Windows.Forms.Timer tm_DrawLine;
	private System.Windows.Forms.MenuItem smI8;
	private System.Windows.Forms.MenuItem smI9;
	private System.Windows.Forms.Panel plTable;
	private System.Windows.Forms.TextBox tbHeight;
	private System.Windows.Forms.MenuItem smI9_0;
	private System.Windows.Forms.MenuItem smI9_1;
	private System.Windows.Forms.MenuItem smI9_2;
	private System.Windows.Forms.MenuItem smI9_3;
	private System.Windows.Forms.MenuItem smI9_4;
	private System.Windows.Forms.Label lbTodayLine;
	private System.Windows.Forms.ContextMenu contextMenu2;
	private System.Windows.Forms.MenuItem menuItem1;
	private System.Windows.Forms.MenuItem menuItem2;
	private System.Windows.Forms.MenuItem menuItem3;
	private System.Windows.Forms.MenuItem menuItem4;
	private System.Windows.Forms.MenuItem menuItem5;
	private System.Windows.Forms.MenuItem smI9_5;
	private System.Windows.Forms.MenuItem smI10;
	private System.Windows.Forms.MenuItem smI11;
	private System.Windows.Forms.Label lblNarrow;
	private System.Windows.Forms.Label lblWiden;
	private System.Windows.Forms.Timer tm_MoveWindow;
	private System.Windows.Forms.MenuItem menuItem6;
	private System.ComponentModel.IContainer components;
	//--------------------------------------------initialaizecomponent
	private void InitializeComponent() {
		this.components = new System.ComponentModel.Container();
		System.Resources.ResourceManager resources = new System.Resources.ResourceManager(typeof(fmKotei));
		this.lblBar = new System.Windows.Forms.Label();
		this.lbl_Save = new System.Windows.Forms.Label();
		this.lbl_AddUnit = new System.Windows.Forms.Label();
		this.lbl_Close = new System.Windows.Forms.Label();
		this.lbl_to = new System.Windows.Forms.Label();
		this.contextMenu1 = new System.Windows.Forms.ContextMenu();
		this.smI1 = new System.Windows.Forms.MenuItem();
		this.smI2 = new System.Windows.Forms.MenuItem();
		this.smI5 = new System.Windows.Forms.MenuItem();
		this.smI7 = new System.Windows.Forms.MenuItem();
		this.smI3 = new System.Windows.Forms.MenuItem();
		this.smI10 = new System.Windows.Forms.MenuItem();
		this.smI4 = new System.Windows.Forms.MenuItem();
		this.smI9 = new System.Windows.Forms.MenuItem();
		this.smI9_0 = new System.Windows.Forms.MenuItem();
		this.smI9_1 = new System.Windows.Forms.MenuItem();
		this.smI9_2 = new System.Windows.Forms.MenuItem();
		this.smI9_3 = new System.Windows.Forms.MenuItem();
		this.smI9_4 = new System.Windows.Forms.MenuItem();
		this.smI9_5 = new System.Windows.Forms.MenuItem();
		this.smI8 = new System.Windows.Forms.MenuItem();
		this.smI6 = new System.Windows.Forms.MenuItem();
		this.smI11 = new System.Windows.Forms.MenuItem();
		this.tm_rag = new System.Windows.Forms.Timer(this.components);
		this.colorDialog1 = new System.Windows.Forms.ColorDialog();
		this.fontDialog1 = new System.Windows.Forms.FontDialog();
		this.lbl_StartDay = new System.Windows.Forms.Label();
		this.lbl_EndDay = new System.Windows.Forms.Label();
		this.plBase = new System.Windows.Forms.Panel();
		this.plTable = new System.Windows.Forms.Panel();
		this.lbTodayLine = new System.Windows.Forms.Label();
		this.tbHeight = new System.Windows.Forms.TextBox();
		this.splitter1 = new System.Windows.Forms.Splitter();
		this.plTitle = new System.Windows.Forms.Panel();
		this.tbMemo = new System.Windows.Forms.TextBox();
		this.lbl_Output = new System.Windows.Forms.Label();
		this.saveFileDialog1 = new System.Windows.Forms.SaveFileDialog();
		this.tm_DrawLine = new System.Windows.Forms.Timer(this.components);
		this.contextMenu2 = new System.Windows.Forms.ContextMenu();
		this.menuItem1 = new System.Windows.Forms.MenuItem();
		this.menuItem2 = new System.Windows.Forms.MenuItem();
		this.menuItem3 = new System.Windows.Forms.MenuItem();
		this.menuItem4 = new System.Windows.Forms.MenuItem();
		this.menuItem5 = new System.Windows.Forms.MenuItem();
		this.menuItem6 = new System.Windows.Forms.MenuItem();
		this.lblNarrow = new System.Windows.Forms.Label();
		this.lblWiden = new System.Windows.Forms.Label();
		this.tm_MoveWindow = new System.Windows.Forms.Timer(this.components);
		this.plBase.SuspendLayout();
		this.plTable.SuspendLayout();
		this.plTitle.SuspendLayout();
		this.SuspendLayout();
		// 
		// lblBar
		// 
		this.lblBar.BackColor = System.Drawing.Color.Cornsilk;
		this.lblBar.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D;
		this.lblBar.Dock = System.Windows.Forms.DockStyle.Top;
		this.lblBar.Location = new System.Drawing.Point(0, 0);
		this.lblBar.Name = "lblBar";
		this.lblBar.Size = new System.Drawing.Size(548, 20);
		this.lblBar.TabIndex = 3;
		this.lblBar.TextAlign = System.Drawing.ContentAlignment.MiddleRight;
		this.lblBar.Click += new System.EventHandler(this.lblBar_Click);
		this.lblBar.MouseEnter += new System.EventHandler(this.lblBar_MouseEnter);
		this.lblBar.Leave += new System.EventHandler(this.lblBar_Leave);
		this.lblBar.DoubleClick += new System.EventHandler(this.lblBar_DoubleClick);
		// 
		// lbl_Save
		// 
		this.lbl_Save.BackColor = System.Drawing.Color.Cornsilk;
		this.lbl_Save.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
		this.lbl_Save.Location = new System.Drawing.Point(203, 2);
		this.lbl_Save.Name = "lbl_Save";
		this.lbl_Save.Size = new System.Drawing.Size(68, 16);
		this.lbl_Save.TabIndex = 9;
		this.lbl_Save.Text = "保存";
		this.lbl_Save.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
		this.lbl_Save.Visible = false;
		this.lbl_Save.MouseDown += new System.Windows.Forms.MouseEventHandler(this.lbl_Save_MouseDown);
		// 
		// lbl_AddUnit
		// 
		this.lbl_AddUnit.BackColor = System.Drawing.Color.Cornsilk;
		this.lbl_AddUnit.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
		this.lbl_AddUnit.Location = new System.Drawing.Point(69, 2);
		this.lbl_AddUnit.Name = "lbl_AddUnit";
		this.lbl_AddUnit.Size = new System.Drawing.Size(68, 16);
		this.lbl_AddUnit.TabIndex = 8;
		this.lbl_AddUnit.Text = "工程追加";
		this.lbl_AddUnit.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
		this.lbl_AddUnit.MouseDown += new System.Windows.Forms.MouseEventHandler(this.lbl_AddUnit_MouseDown);
		// 
		// lbl_Close
		// 
		this.lbl_Close.BackColor = System.Drawing.Color.Cornsilk;
		this.lbl_Close.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
		this.lbl_Close.Location = new System.Drawing.Point(2, 2);
		this.lbl_Close.Name = "lbl_Close";
		this.lbl_Close.Size = new System.Drawing.Size(68, 16);
		this.lbl_Close.TabIndex = 7;
		this.lbl_Close.Text = "閉じる";
		this.lbl_Close.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
		this.lbl_Close.MouseDown += new System.Windows.Forms.MouseEventHandler(this.lbl_Close_MouseDown);
		// 
		// lbl_to
		// 
		this.lbl_to.BackColor = System.Drawing.Color.Cornsilk;
		this.lbl_to.Location = new System.Drawing.Point(452, 5);
		this.lbl_to.Name = "lbl_to";
		this.lbl_to.Size = new System.Drawing.Size(14, 10);
		this.lbl_to.TabIndex = 12;
		this.lbl_to.Text = "－";
		// 
		// contextMenu1
		// 
		this.contextMenu1.MenuItems.AddRange(new System.Windows.Forms.MenuItem[] {
			this.smI1,
			this.smI2,
			this.smI5,
			this.smI7,
			this.smI3,
			this.smI10,
			this.smI4,
			this.smI9,
			this.smI8,
			this.smI6,
			this.smI11});
		this.contextMenu1.Popup += new System.EventHandler(this.contextMenu1_Popup);
		// 
		// smI1
		// 
		this.smI1.Index = 0;
		this.smI1.Text = "背景色";
		this.smI1.Click += new System.EventHandler(this.smI1_Click);
		// 
		// smI2
		// 
		this.smI2.Index = 1;
		this.smI2.Text = "文字色";
		this.smI2.Click += new System.EventHandler(this.smI1_Click);
		// 
		// smI5
		// 
		this.smI5.Index = 2;
		this.smI5.Text = "フォント";
		this.smI5.Click += new System.EventHandler(this.smI5_Click);
		// 
		// smI7
		// 
		this.smI7.Index = 3;
		this.smI7.Text = "１日追加";
		this.smI7.Click += new System.EventHandler(this.smI7_Click);
		// 
		// smI3
		// 
		this.smI3.Index = 4;
		this.smI3.Text = "工程挿入";
		this.smI3.Click += new System.EventHandler(this.smI3_Click);
		// 
		// smI10
		// 
		this.smI10.Index = 5;
		this.smI10.Text = "工程挿入（取込み）";
		this.smI10.Click += new System.EventHandler(this.smI10_Click);
		// 
		// smI4
		// 
		this.smI4.Index = 6;
		this.smI4.Text = "工程削除";
		this.smI4.Click += new System.EventHandler(this.smI4_Click);
		// 
		// smI9
		// 
		this.smI9.Index = 7;
		this.smI9.MenuItems.AddRange(new System.Windows.Forms.MenuItem[] {
			this.smI9_0,
			this.smI9_1,
			this.smI9_2,
			this.smI9_3,
			this.smI9_4,
			this.smI9_5});
		this.smI9.Text = "子工程線幅";
		this.smI9.Popup += new System.EventHandler(this.smI9_Popup);
		// 
		// smI9_0
		// 
		this.smI9_0.Index = 0;
		this.smI9_0.Text = "0";
		this.smI9_0.Click += new System.EventHandler(this.SubScheduleLineWidth_Click);
		// 
		// smI9_1
		// 
		this.smI9_1.Index = 1;
		this.smI9_1.Text = "1";
		this.smI9_1.Click += new System.EventHandler(this.SubScheduleLineWidth_Click);
		// 
		// smI9_2
		// 
		this.smI9_2.Index = 2;
		this.smI9_2.Text = "2";
		this.smI9_2.Click += new System.EventHandler(this.SubScheduleLineWidth_Click);
		// 
		// smI9_3
		// 
		this.smI9_3.Index = 3;
		this.smI9_3.Text = "3";
		this.smI9_3.Click += new System.EventHandler(this.SubScheduleLineWidth_Click);
		// 
		// smI9_4
		// 
		this.smI9_4.Index = 4;
		this.smI9_4.Text = "4";
		this.smI9_4.Click += new System.EventHandler(this.SubScheduleLineWidth_Click);
		// 
		// smI9_5
		// 
		this.smI9_5.Index = 5;
		this.smI9_5.Text = "5";
		this.smI9_5.Click += new System.EventHandler(this.SubScheduleLineWidth_Click);
		// 
		// smI8
		// 
		this.smI8.Index = 8;
		this.smI8.Text = "子工程線色";
		this.smI8.Click += new System.EventHandler(this.smI1_Click);
		// 
		// smI6
		// 
		this.smI6.Index = 9;
		this.smI6.Text = "区切線";
		this.smI6.Click += new System.EventHandler(this.smI6_Click);
		// 
		// smI11
		// 
		this.smI11.Index = 10;
		this.smI11.Text = "連結解除";
		this.smI11.Click += new System.EventHandler(this.smI11_Click);
		// 
		// tm_rag
		// 
		this.tm_rag.Enabled = true;
		this.tm_rag.Interval = 1;
		this.tm_rag.Tick += new System.EventHandler(this.tm_rag_Tick);
		// 
		// lbl_StartDay
		// 
		this.lbl_StartDay.BackColor = System.Drawing.Color.Cornsilk;
		this.lbl_StartDay.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
		this.lbl_StartDay.Location = new System.Drawing.Point(380, 2);
		this.lbl_StartDay.Name = "lbl_StartDay";
		this.lbl_StartDay.Size = new System.Drawing.Size(72, 16);
		this.lbl_StartDay.TabIndex = 13;
		this.lbl_StartDay.TextAlign = System.Drawing.ContentAlignment.BottomCenter;
		this.lbl_StartDay.MouseDown += new System.Windows.Forms.MouseEventHandler(this.lbl_StartDay_MouseDown);
		// 
		// lbl_EndDay
		// 
		this.lbl_EndDay.BackColor = System.Drawing.Color.Cornsilk;
		this.lbl_EndDay.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
		this.lbl_EndDay.Location = new System.Drawing.Point(468, 2);
		this.lbl_EndDay.Name = "lbl_EndDay";
		this.lbl_EndDay.Size = new System.Drawing.Size(72, 16);
		this.lbl_EndDay.TabIndex = 14;
		this.lbl_EndDay.TextAlign = System.Drawing.ContentAlignment.BottomCenter;
		this.lbl_EndDay.MouseDown += new System.Windows.Forms.MouseEventHandler(this.lbl_EndDay_MouseDown);
		// 
		// plBase
		// 
		this.plBase.BackColor = System.Drawing.SystemColors.ActiveCaptionText;
		this.plBase.Controls.Add(this.plTable);
		this.plBase.Controls.Add(this.splitter1);
		this.plBase.Controls.Add(this.plTitle);
		this.plBase.Dock = System.Windows.Forms.DockStyle.Fill;
		this.plBase.Location = new System.Drawing.Point(0, 20);
		this.plBase.Name = "plBase";
		this.plBase.Size = new System.Drawing.Size(548, 5);
		this.plBase.TabIndex = 15;
		// 
		// plTable
		// 
		this.plTable.Controls.Add(this.lbTodayLine);
		this.plTable.Controls.Add(this.tbHeight);
		this.plTable.Dock = System.Windows.Forms.DockStyle.Fill;
		this.plTable.Location = new System.Drawing.Point(113, 0);
		this.plTable.Name = "plTable";
		this.plTable.Size = new System.Drawing.Size(435, 5);
		this.plTable.TabIndex = 2;
		this.plTable.Paint += new System.Windows.Forms.PaintEventHandler(this.plTable_Paint);
		this.plTable.DoubleClick += new System.EventHandler(this.plTable_DoubleClick);
		this.plTable.MouseLeave += new System.EventHandler(this.plTable_MouseLeave);
		// 
		// lbTodayLine
		// 
		this.lbTodayLine.BackColor = System.Drawing.Color.Red;
		this.lbTodayLine.Location = new System.Drawing.Point(184, 4);
		this.lbTodayLine.Name = "lbTodayLine";
		this.lbTodayLine.Size = new System.Drawing.Size(1, 56);
		this.lbTodayLine.TabIndex = 1;
		this.lbTodayLine.Text = "label1";
		this.lbTodayLine.Visible = false;
		// 
		// tbHeight
		// 
		this.tbHeight.Location = new System.Drawing.Point(4, 0);
		this.tbHeight.Name = "tbHeight";
		this.tbHeight.Size = new System.Drawing.Size(88, 19);
		this.tbHeight.TabIndex = 0;
		this.tbHeight.Text = "tbHeight";
		this.tbHeight.Visible = false;
		// 
		// splitter1
		// 
		this.splitter1.Location = new System.Drawing.Point(112, 0);
		this.splitter1.Name = "splitter1";
		this.splitter1.Size = new System.Drawing.Size(1, 5);
		this.splitter1.TabIndex = 1;
		this.splitter1.TabStop = false;
		this.splitter1.MouseUp += new System.Windows.Forms.MouseEventHandler(this.splitter1_MouseUp);
		this.splitter1.MouseDown += new System.Windows.Forms.MouseEventHandler(this.splitter1_MouseDown);
		// 
		// plTitle
		// 
		this.plTitle.BackColor = System.Drawing.Color.WhiteSmoke;
		this.plTitle.Controls.Add(this.tbMemo);
		this.plTitle.Dock = System.Windows.Forms.DockStyle.Left;
		this.plTitle.Location = new System.Drawing.Point(0, 0);
		this.plTitle.Name = "plTitle";
		this.plTitle.Size = new System.Drawing.Size(112, 5);
		this.plTitle.TabIndex = 0;
		// 
		// tbMemo
		// 
		this.tbMemo.BackColor = System.Drawing.Color.Lavender;
		this.tbMemo.Dock = System.Windows.Forms.DockStyle.Top;
		this.tbMemo.ImeMode = System.Windows.Forms.ImeMode.On;
		this.tbMemo.Location = new System.Drawing.Point(0, 0);
		this.tbMemo.Multiline = true;
		this.tbMemo.Name = "tbMemo";
		this.tbMemo.Size = new System.Drawing.Size(112, 19);
		this.tbMemo.TabIndex = 0;
		this.tbMemo.Text = "";
		this.tbMemo.MouseDown += new System.Windows.Forms.MouseEventHandler(this.tbMemo_MouseDown);
		this.tbMemo.TextChanged += new System.EventHandler(this.tbMemo_TextChanged);
		this.tbMemo.Enter += new System.EventHandler(this.tb_Enter);
		// 
		// lbl_Output
		// 
		this.lbl_Output.BackColor = System.Drawing.Color.Cornsilk;
		this.lbl_Output.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
		this.lbl_Output.Location = new System.Drawing.Point(136, 2);
		this.lbl_Output.Name = "lbl_Output";
		this.lbl_Output.Size = new System.Drawing.Size(68, 16);
		this.lbl_Output.TabIndex = 16;
		this.lbl_Output.Text = "印刷/コピー";
		this.lbl_Output.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
		this.lbl_Output.MouseDown += new System.Windows.Forms.MouseEventHandler(this.lbl_Output_MouseDown);
		// 
		// tm_DrawLine
		// 
		this.tm_DrawLine.Interval = 10;
		this.tm_DrawLine.Tick += new System.EventHandler(this.tm_DrawLine_Tick);
		// 
		// contextMenu2
		// 
		this.contextMenu2.MenuItems.AddRange(new System.Windows.Forms.MenuItem[] {
			this.menuItem1,
			this.menuItem2,
			this.menuItem3,
			this.menuItem4,
			this.menuItem5,
			this.menuItem6});
		// 
		// menuItem1
		// 
		this.menuItem1.Index = 0;
		this.menuItem1.Text = "";
		this.menuItem1.Click += new System.EventHandler(this.menuItem1_Click);
		// 
		// menuItem2
		// 
		this.menuItem2.Index = 1;
		this.menuItem2.Text = "";
		this.menuItem2.Click += new System.EventHandler(this.menuItem2_Click);
		// 
		// menuItem3
		// 
		this.menuItem3.Index = 2;
		this.menuItem3.Text = "";
		this.menuItem3.Click += new System.EventHandler(this.menuItem3_Click);
		// 
		// menuItem4
		// 
		this.menuItem4.Index = 3;
		this.menuItem4.Text = "";
		this.menuItem4.Click += new System.EventHandler(this.menuItem4_Click);
		// 
		// menuItem5
		// 
		this.menuItem5.Index = 4;
		this.menuItem5.Text = "";
		this.menuItem5.Click += new System.EventHandler(this.menuItem5_Click);
		// 
		// menuItem6
		// 
		this.menuItem6.Index = 5;
		this.menuItem6.Text = "";
		this.menuItem6.Click += new System.EventHandler(this.menuItem6_Click);
		// 
		// lblNarrow
		// 
		this.lblNarrow.BackColor = System.Drawing.Color.Cornsilk;
		this.lblNarrow.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
		this.lblNarrow.Image = ((System.Drawing.Image)(resources.GetObject("lblNarrow.Image")));
		this.lblNarrow.Location = new System.Drawing.Point(280, 2);
		this.lblNarrow.Name = "lblNarrow";
		this.lblNarrow.Size = new System.Drawing.Size(42, 16);
		this.lblNarrow.TabIndex = 20;
		this.lblNarrow.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
		this.lblNarrow.MouseDown += new System.Windows.Forms.MouseEventHandler(this.lblNarrow_MouseDown);
		// 
		// lblWiden
		// 
		this.lblWiden.BackColor = System.Drawing.Color.Cornsilk;
		this.lblWiden.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
		this.lblWiden.Image = ((System.Drawing.Image)(resources.GetObject("lblWiden.Image")));
		this.lblWiden.Location = new System.Drawing.Point(328, 2);
		this.lblWiden.Name = "lblWiden";
		this.lblWiden.Size = new System.Drawing.Size(42, 16);
		this.lblWiden.TabIndex = 21;
		this.lblWiden.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
		this.lblWiden.MouseDown += new System.Windows.Forms.MouseEventHandler(this.lblWiden_MouseDown);
		// 
		// tm_MoveWindow
		// 
		this.tm_MoveWindow.Interval = 1;
		this.tm_MoveWindow.Tick += new System.EventHandler(this.tm_MoveWindow_Tick);
		// 
		// fmKotei
		// 
		this.AutoScaleBaseSize = new System.Drawing.Size(5, 12);
		this.ClientSize = new System.Drawing.Size(548, 25);
		this.Controls.Add(this.lblWiden);
		this.Controls.Add(this.lblNarrow);
		this.Controls.Add(this.lbl_Output);
		this.Controls.Add(this.plBase);
		this.Controls.Add(this.lbl_EndDay);
		this.Controls.Add(this.lbl_StartDay);
		this.Controls.Add(this.lbl_to);
		this.Controls.Add(this.lbl_Save);
		this.Controls.Add(this.lbl_AddUnit);
		this.Controls.Add(this.lbl_Close);
		this.Controls.Add(this.lblBar);
		this.Icon = ((System.Drawing.Icon)(resources.GetObject("$this.Icon")));
		this.MaximizeBox = false;
		this.MaximumSize = new System.Drawing.Size(2000, 600);
		this.MinimizeBox = false;
		this.Name = "fmKotei";
		this.StartPosition = System.Windows.Forms.FormStartPosition.Manual;
		this.EnabledChanged += new System.EventHandler(this.fmKotei_EnabledChanged);
		this.SizeChanged += new System.EventHandler(this.fmKotei_SizeChanged);
		this.Paint += new System.Windows.Forms.PaintEventHandler(this.fmKotei_Paint);
		this.plBase.ResumeLayout(false);
		this.plTable.ResumeLayout(false);
		this.plTitle.ResumeLayout(false);
		this.ResumeLayout(false);

	}
	#endregion
	//Click04<PopUpMenuから工程変更/挿入/削除/区切り線/削除>
	private void lbl_AddUnit_MouseDown(object sender,System.Windows.Forms.MouseEventArgs e) {
		// Appends a row at the bottom (row index equals the current row count). A left click
		// creates a blank bar; a right click imports a saved schedule.
		Edit = true;
		SetLabelStyleDepress((Label)sender);
		InsertUnitBox(pr.arParameter.Length,e.Button);
		SetLabelStyleFlat();
	}
	/// <summary>
	/// Starts a three-tick sequence on tm_rag. Interval 50 hides the buttons; the next tick, with
	/// interval 2, captures the window for printing or the clipboard and then restores the buttons.
	/// </summary>
	private void lbl_Output_MouseDown(object sender,System.Windows.Forms.MouseEventArgs e) {
		if(e.Button == MouseButtons.Left)  PrintMode ="print";
		if(e.Button == MouseButtons.Right) PrintMode ="copy";
		SetLabelStyleDepress((Label)sender);
		tm_rag.Interval = 50;
		tm_rag.Start();
	}
	private void lbl_Save_MouseDown(object sender,System.Windows.Forms.MouseEventArgs e) {
		SetLabelStyleDepress((Label)sender);
		SaveData();
		SetLabelStyleFlat();
	}
	private void lbl_Close_MouseDown(object sender,System.Windows.Forms.MouseEventArgs e) {
		SetLabelStyleDepress((Label)sender);
		// Calls base.Dispose, which reaches the Dispose override above, so closing still saves or
		// re-shows the parent form.
		base.Dispose();
	}
	private void lbl_StartDay_MouseDown(object sender,System.Windows.Forms.MouseEventArgs e) {
		if(1 < this.fmSchedule.MdiChildren.Length) return;
		Edit = true;
		SetLabelStyleDepress((Label)sender);
		ShowCalendar("startday");
	}
	private void lbl_EndDay_MouseDown(object sender,System.Windows.Forms.MouseEventArgs e) {
		// The hourly view has a fixed single day, so its end date cannot be changed.
		if(1 < this.fmSchedule.MdiChildren.Length || pr.lblLines == 3) return;
		Edit = true;
		SetLabelStyleDepress((Label)sender);
		ShowCalendar("endday");
	}
	/// <summary>
	/// Shared by the background, text and child-line colour items; the menu text selects which
	/// colour the dialog result is written to, in both the bar and the model.
	/// </summary>
	private void smI1_Click(object sender, System.EventArgs e) {
		if(cf < 0) return;
		MenuItem mi = (MenuItem)sender;
		if(colorDialog1.ShowDialog() != DialogResult.Cancel) {
			if(mi.Text == "背景色") {
				UnitBox[cf].BackColor = pr.arParameter[cf].bColor = colorDialog1.Color;
			}
			else if(mi.Text == "文字色") {
				UnitBox[cf].ForeColor = TitleBox[cf].ForeColor =
					pr.arParameter[cf].fColor = colorDialog1.Color;
			}
			else if(mi.Text == "子工程線色") {
				UnitBox[cf].ChildColor = pr.arParameter[cf].cColor = colorDialog1.Color;
			}
		}
		cf = -1;
		DrawSubScheduleLine();
	}
	/// <summary>
	/// The chosen font is applied to every row, not only cf. Row height is taken from tbHeight,
	/// whose height follows its font, plus one pixel.
	/// </summary>
	private void smI5_Click(object sender,System.EventArgs e) {
		if(cf < 0) return;
		fontDialog1.Font = pr.arParameter[cf].pFont;
		if(fontDialog1.ShowDialog() != DialogResult.Cancel) {
			tbHeight.Font = tbMemo.Font = fontDialog1.Font;
			UnitHeight = tbHeight.Height + 1;
			for(int i=0; i<pr.arParameter.Length ; i++) {
				TitleBox[i].Font = UnitBox[i].Font = pr.arParameter[i].pFont = fontDialog1.Font;
			}
		}

		cf = -1;
		// Minimum height for the new rows: margin + rows * text height + one pixel per row, plus
		// 3, and 3 more in the hourly view. Single-line boxes are then used so each row keeps to
		// the font's height.
		int tmh = HeightMargin + (pr.lblLines + pr.arParameter.Length )
			* tbHeight.Height + pr.arParameter.Length;
		RectHeight = tmh + 3;
		if(pr.lblLines == 3) RectHeight +=3 ;
		for(int i=0;i<UnitBox.Length;i++) {
			TitleBox[i].Multiline = UnitBox[i].Multiline =false;
		}
		SetWindowBounds();
	}
	private void smI3_Click(object sender, System.EventArgs e) {
		if(cf < 0) return;
		// Inserts at the clicked row's Order, pushing that row and all rows below it down one.
		InsertUnitBox(pr.arParameter[cf].Order,MouseButtons.Left);
		cf = -1;
	}
	private void smI10_Click(object sender, System.EventArgs e) {
		if(cf < 0) return;
		InsertUnitBox(pr.arParameter[cf].Order,MouseButtons.Right);
		cf = -1;
	}
	private void smI4_Click(object sender, System.EventArgs e) {
		if(cf < 0) return;
		DeleteUnitBox();
		DrawRag = 0;
		cf = -1;
	}
	private void smI6_Click(object sender, System.EventArgs e) {
		// Toggles the blue divider above this row; ReSizeUnitBox resizes its lblDevide and
		// DrawLine colours the grid line.
		if(pr.arParameter[cf].Line) pr.arParameter[cf].Line=false;
		else                        pr.arParameter[cf].Line=true;
		ReSizeUnitBox();
		cf = -1;
	}
	/// <summary>
	/// Reads UnitBox[cf], so it relies on UnitBox_MouseDown having stored the right-clicked index
	/// in cf before the menu opens.
	/// </summary>
	private void contextMenu1_Popup(object sender, System.EventArgs e) {
		smI8.Enabled = PassWordRight;
		smI9.Enabled = PassWordRight;
		smI10.Enabled = PassWordRight;
		if(UnitBox[cf].FollowUp == -1) smI11.Enabled = false;
		else smI11.Enabled = true;
		smI7.Text = "1日追加";
		smI7.Enabled = true;
		// A row whose own sub-schedule is hourly cannot be lengthened, matching the refusal in
		// UnitBoxLocationAdjust.
		if(pr.arParameter != null && 0 < pr.arParameter.Length
			&& pr.arParameter[cf].lblLines == 3 ) smI7.Enabled = false;
		// In the hourly view the item adds one sub-hour step instead of a day, and there is no
		// deeper level, so the child-line and import items are disabled.
		if(pr.lblLines == 3) {
			smI7.Text = "10分追加";
			smI8.Enabled = false;
			smI9.Enabled = false;
			smI10.Enabled = false;
		}
	}
	/// <summary>
	/// Extends the row by one column. In the daily view the end is clamped to pr.EndDay and
	/// holidays are recopied. FollowMe then moves every bar chained after this one.
	/// </summary>
	private void smI7_Click(object sender, System.EventArgs e) {
		pr.arParameter[cf].EndDay = pr.arParameter[cf].EndDay.AddDays(1);
		if(pr.lblLines < 3) {
			if(pr.EndDay < pr.arParameter[cf].EndDay ) pr.arParameter[cf].EndDay = pr.EndDay;
			CopyHoliday(pr,pr.arParameter[cf]);
		}
		ReSizeUnitBox();
		FollowMe(cf);
		cf = -1;
	}
	private void smI11_Click(object sender, System.EventArgs e) {
		// Clears the link both on the bar and in the model; DrawRag 0 wipes the old red link line
		// on the redraw.
		UnitBox[cf].FollowUp = pr.arParameter[cf].FollowUp = -1;
		DrawRag = 0;
		DrawLine();
	}
	private void SubScheduleLineWidth_Click(object sender,System.EventArgs e) {
		// Width comes from the menu text "0" to "5"; 0 makes DrawSubScheduleLine skip the frame.
		UnitBox[cf].ChildLineWidth = pr.arParameter[cf].cWidth = System.Convert.ToInt32(((MenuItem)sender).Text);
		DrawSubScheduleLine();
	}
	private void splitter1_MouseDown(object sender, System.Windows.Forms.MouseEventArgs e) {
		Splitter1Left = splitter1.Left;
	}
	private void splitter1_MouseUp(object sender, System.Windows.Forms.MouseEventArgs e) {
		Edit = true;
		// The splitter's move is added to the window width, e.g. dragging it from 112 to 150 adds
		// 38 px; the tm_rag tick with MouseMode "stretch" then recomputes the grid.
		RectWidth += splitter1.Left - Splitter1Left;
		DrawRag = 0;
		MouseMode="stretch";
		tm_rag.Start();
	}
	//Flame01<Form resize 処理>
	private void fmKotei_SizeChanged(object sender,System.EventArgs e) {
		// After init, a window size that differs from the intended one counts as a user resize.
		if(FormInit && (RectWidth != Width || RectHeight != Height)) Edit = true;
		if(UnitBox == null) return;
		// Smallest height at which all rows fit on one text line, e.g. 48 + (2 + 5) * 19 + 5 =
		// 186. Below it the height is raised and the boxes become single-line; above it they
		// become multiline so text can wrap.
		int tmh = HeightMargin + (pr.lblLines + pr.arParameter.Length )
			                   * tbHeight.Height + pr.arParameter.Length;
		RectHeight = this.Height;
		RectWidth  = this.Width;
		if(RectHeight < tmh) {
			RectHeight = tmh + 3;
			if(pr.lblLines == 3) RectHeight +=3 ;
			for(int i=0;i<UnitBox.Length;i++) {
				TitleBox[i].Multiline = UnitBox[i].Multiline =false;
			}
		}
		else {
			for(int i=0;i<UnitBox.Length;i++) {
				TitleBox[i].Multiline = UnitBox[i].Multiline =true;
			}
		}
	}
	/// <summary>
	/// Debounce: plTable_Paint restarts this 10 ms one-shot on each paint, so DrawLine runs once,
	/// after painting settles, and its lines are drawn over the freshly painted panel.
	/// </summary>
	private void tm_DrawLine_Tick(object sender, System.EventArgs e) {
		tm_DrawLine.Stop();
		DrawLine();
	}
	private void plTable_Paint(object sender, System.Windows.Forms.PaintEventArgs e) {
		tm_DrawLine.Start();
	}
	/// <summary>
	/// Each form paint stores the table width and queues a ReSizeForm through tm_rag (interval 1,
	/// MouseMode "stretch").
	/// </summary>
	private void fmKotei_Paint(object sender, System.Windows.Forms.PaintEventArgs e) {
		pr.TableWidth = plTable.Width;
		MouseMode="stretch";
		tm_rag.Start();
	}

	//Mouse01<子工程（UnitBox)における処理>
	// 参考：ボタン使用マウス／名前で被参照は、UnitBox_MouseDown > UnitBox_MouseMove > UnitBox_MouseUp
	// <<no.1>>TitleBox_MouseDown
	// <<no.2>>UnitBox_MouseDown
	// <<no.3>>UnitBox_MouseMove
	// <<no.4>>UnitBox_MouseUp
	// <<no.5>>UnitBox_TextChanged
	public void TitleBox_MouseDown(object sender, System.Windows.Forms.MouseEventArgs e) {
		Edit = true;
		// Stores the row for contextMenu2, whose preset names are written into TitleBox[cf].
		cf = System.Convert.ToInt32( ((TextBox)sender).Name );
	}
	public void UnitBox_MouseDown(object sender, System.Windows.Forms.MouseEventArgs e) {
		Edit = true;
		f = System.Convert.ToInt32( ((TextBoxU)sender).Name );
		//左ボタン：マウス位置取得、移動〜伸張分岐
		if(e.Button == MouseButtons.Left) {
			clickX = e.X;
			clickY = e.Y;
			// The left 60% of a bar moves it and the rest stretches it, e.g. for a 100 px bar a
			// press at x = 59 moves and at x = 60 stretches.
			if(e.X < UnitBox[f].Width*0.6) {
				MouseMode ="move";
				UnitBox[f].Cursor =  Cursors.SizeAll;
			}
			else {
				MouseMode ="stretch";
				UnitBox[f].Cursor =  Cursors.SizeWE;
			}
		}
		//右ボタン：
		else if((e.Button & MouseButtons.Right) != 0) {
			if(pr.arParameter[f].Line) smI6.Checked = true;
			else smI6.Checked = false;
			cf = f;
			// Right-clicks only prepare the context menu; clearing f keeps MouseMove and MouseUp
			// from treating the click as a drag.
			f = -1;// cf を使用するため、f はリセット
		}
	}
	private void UnitBox_MouseMove(object sender, System.Windows.Forms.MouseEventArgs e)
	{
		if( f < 0 ) return;
		if( MouseMode == "move" ) {
			// e.X and e.Y are relative to the bar, which moves with the pointer, so adding the
			// offset from the grab point keeps the bar under the cursor.
			UnitBox[f].Left += (e.X - clickX);
			UnitBox[f].Top  += (e.Y - clickY);
		}
		else if( MouseMode == "stretch" ) {
			// The expression reduces to e.X, so the bar's right edge follows the pointer; the
			// width is snapped to whole columns on MouseUp.
			UnitBox[f].Width = clickX + (e.X - clickX);
			clickX = e.X;
		}
	}
	private void UnitBox_MouseUp(object sender, System.Windows.Forms.MouseEventArgs e)
	{
		if(f == -1) return;
		UnitBox[f].Cursor = System.Windows.Forms.Cursors.Default;
		// An unlinked bar dropped onto another bar becomes its successor. A bar that is already
		// linked keeps its link, so the next step puts it back at its predecessor's end and it can
		// only change rows.
		if((MouseMode == "move")&&(UnitBox[f].FollowUp == -1)) {
			int covered = CoveredBox(f);
			UnitBox[f].FollowUp = pr.arParameter[f].FollowUp = covered;
		}
		if(UnitBox[f].FollowUp != -1) {
			UnitBox[f].Left = UnitBox[UnitBox[f].FollowUp].Left +
				UnitBox[UnitBox[f].FollowUp].Width;
		}
		// Snaps the bar and writes the dates. When the change is accepted, bars on the same row
		// are pushed aside and linked successors follow.
		if(UnitBoxLocationAdjust(f)){
			IsoBarCheck(f);
			FollowMe(f);
		}
		f     = -1;
		MouseMode  = "";
		DrawRag = 0;
		tm_DrawLine.Start();
	}
	private void UnitBox_TextChanged(object sender, System.EventArgs e) {
		int f = System.Convert.ToInt32( ((TextBoxU)sender).Name );
		// With titles shown the text lives in TitleBox, so the bar is kept empty; otherwise the
		// bar's text is the row's Text.
		if(pr.ShowTitle) UnitBox[f].Text = "";
		else             pr.arParameter[f].Text = UnitBox[f].Text;
	}
	private void lblBar_DoubleClick(object sender, System.EventArgs e) {
		if(this.fmSchedule.MdiChildren.Length==1)	{
			// Only the top-level form can be renamed. InputBox returns an empty string on cancel,
			// so the title is left unchanged in that case.
			string it =Microsoft.VisualBasic.Interaction.InputBox("タイトルを入力して下さい", "タイトル変更",pr.Text,
				this.fmSchedule.Left + this.fmSchedule.MdiChildren[0].Left+20,
				this.fmSchedule.Top + this.fmSchedule.MdiChildren[0].Top +70);
			if(it != "") pr.Text = this.Text = it;
		}
	}
	private void tbMemo_TextChanged(object sender, System.EventArgs e) {
		pr.Memo = tbMemo.Text;
	}
	private void TitleBox_TextChanged(object sender, System.EventArgs e) {
		int f = System.Convert.ToInt32( ((TextBox)sender).Name );
		pr.arParameter[f].Text = TitleBox[f].Text;
	}
	private void plTable_DoubleClick(object sender, System.EventArgs e) {
		// Toggles the title column. Showing it moves the row texts from the bars to the title
		// boxes; hiding it saves the column width in pr.TitleWidth first, so it can be restored,
		// and copies the texts back onto the bars.
		if(!pr.ShowTitle) {
			pr.ShowTitle = true;
			plTitle.Width = pr.TitleWidth;
			splitter1.Dock =DockStyle.Left;
			splitter1.Visible = true;
			plTable.Width -= plTitle.Width;
			pr.TableWidth = plTable.Width;
			for(int i=0;i<UnitBox.Length;i++) {
				TitleBox[i].Text = UnitBox[i].Text;
				UnitBox[i].Text = "";
			}
		}
		else{
			pr.ShowTitle = false;
			plTable.Width += plTitle.Width + 2;
			pr.TableWidth = plTable.Width;
			pr.TitleWidth = plTitle.Width;
			plTitle.Width = 0;
			splitter1.Dock =DockStyle.Right;
			splitter1.Visible = false;
			for(int i=0;i<UnitBox.Length;i++) {
				UnitBox[i].Text = TitleBox[i].Text;
			}
		}
		DrawRag = 0;
		ReSizeForm();
	}
	private void plTable_MouseLeave(object sender, System.EventArgs e) {
		f = -1;
	}
	private void UnitBox_DoubleClick(object sender, System.EventArgs e) {
		// Uses f as set by the MouseDown that precedes the double click.
		UnitBox[f].Cursor = Cursors.Default;
		if(pr.lblLines == 3) {
			MessageBox.Show("これ以下の子工程は作成できません。","確認",MessageBoxButtons.OK);
			return;
		}
		//UnitBoxを持たない工程の場合の処理
		if(pr.arParameter[f].arParameter == null) {
			if(MessageBox.Show("この工程には子工程がありません、新規作成しますか？"
				,"確認",MessageBoxButtons.OKCancel) == DialogResult.OK) {
				DateTime datestart = pr.arParameter[f].StartDay;
				DateTime dateend = pr.arParameter[f].StartDay;
				int span = (pr.arParameter[f].EndDay - pr.arParameter[f].StartDay).Days;
				if(20 < span) dateend = dateend.AddDays(span / 10);
				if(span == 0) {
					dateend=dateend.AddDays(MinStep-1);
					pr.arParameter[f].lblLines = 3;
				}
				pr.arParameter[f].arParameter = new Parameter[1];
				pr.arParameter[f].arParameter[0] =
					new Parameter(0,datestart,dateend,"");
				CopyHoliday(pr,pr.arParameter[f]);
			}
		}
		//UnitBoxを持つ工程の処理
		if(pr.arParameter[f].arParameter != null) {
			// The child window is placed 30 px right and just below the clicked row. This form is
			// disabled until the child's Dispose re-enables it.
			int left = base.Left + 30;
			int top = base.Top + HeightMargin - 5
				+ UnitHeight * (pr.arParameter[f].Order + pr.lblLines + 1);
			base.Enabled = false;
			if(OnlyOne) {
				left = base.Left + 5;
				top = base.Top + 5;
				base.Visible = false;
			}
			// The child edits the same Parameter object held in pr.arParameter[f], so its changes
			// are saved when the top-level form saves. Its empty path marks it as new.
			fmKotei fmk = new fmKotei(OnlyOne,"",pr.arParameter[f],this.fmSchedule,left,top,PassWordRight);
			fmk.Show();
		}
		f = -1;
	}
	private void tm_rag_Tick(object sender, System.EventArgs e) {
		tm_rag.Stop();
		// The interval is used as a state code. 1 refreshes the title and, after a stretch, the
		// layout. 50 hides the buttons and rearms with 2, so the window repaints without buttons
		// before the tick that captures it and returns to 1.
		switch (tm_rag.Interval) {
			case 1:
				this.Text = pr.Text;
				if(pr.OnEdit && this.Text.IndexOf("編集中") == -1) this.Text +=" (編集中)";
				if(MouseMode == "stretch") ReSizeForm();
				break;
			case 2:
				if(PrintMode == "print")  {
					ImageOutPut imgpr = new ImageOutPut(this);
					imgpr.Preview(-5,-2,10,6);
				}
				else if(PrintMode == "copy") {
					ImageOutPut imgpr = new ImageOutPut(this);
					imgpr.SetClipboard(-5,-24,12,28);
				}
				lbl_Close.Visible    = true;
				lbl_AddUnit.Visible  = true;
				lbl_Output.Visible   = true;
				lbl_Save.Visible     = true;
				tm_rag.Interval = 1;
				break;
			case 50:
				SetLabelStyleFlat();
				lbl_Close.Visible    = false;
				lbl_AddUnit.Visible  = false;
				lbl_Output.Visible   = false;
				lbl_Save.Visible     = false;
				tm_rag.Interval = 2;
				tm_rag.Start();
				break;
		}
	}
	private void SetLabelStyleDepress(Label tl) {
		TempLabel = tl;
		// Shrinks the label by 2 px on each side and 1 px top and bottom to look pressed;
		// SetLabelStyleFlat reverses the same amounts.
		TempLabel.Left   += 2;
		TempLabel.Width  -= 4;
		TempLabel.Top    += 1;
		TempLabel.Height -= 2;
		TempLabel.BorderStyle = BorderStyle.Fixed3D;
	}
	private void SetLabelStyleFlat() {
		TempLabel.BorderStyle = BorderStyle.FixedSingle;
		TempLabel.Left   -= 2;
		TempLabel.Width  += 4;
		TempLabel.Top    -= 1;
		TempLabel.Height += 2;
	}
	private void lday_MouseEnter(object sender, System.EventArgs e) {
		if(pr.lblLines == 3) return;
		int i = System.Convert.ToInt32( ((System.Windows.Forms.Label)sender).Name );
		// Centres the red marker in the hovered day column, e.g. day 3 at 20 px per column gives x
		// = 70.
		lbTodayLine.Left = i * BoxPitch + BoxPitch / 2 ;
		lbTodayLine.Visible = true;
	}
	/// <summary>
	/// 日付ラベルのクリックで、その日の休日区分を 平日(0)→土曜(1)→日祝(2)→平日 と切り替え、
	/// 下位の工程表すべてに反映する。時間工程表では何もしない。
	/// </summary>
	private void lday_MouseDown(object sender, System.Windows.Forms.MouseEventArgs e) {
		if(pr.lblLines == 3) return;
		int i = System.Convert.ToInt32( ((System.Windows.Forms.Label)sender).Name );
		pr.Holiday[i] = (pr.Holiday[i] + 1) % 3;
		if(pr.Holiday[i] == 0) lday[i].BackColor= System.Drawing.Color.Lavender;
		if(pr.Holiday[i] == 1) lday[i].BackColor= System.Drawing.Color.LightPink;
		if(pr.Holiday[i] == 2) lday[i].BackColor= System.Drawing.Color.HotPink;
		// Pushes the changed flag down into every row and nested sub-schedule, because each level
		// keeps its own copy of the flags for its date range.
		CopyEveryHoliday(pr);
		Edit = true;
	}
	private void lday_MouseLeave(object sender, System.EventArgs e) {
		lbTodayLine.Visible = false;
		tm_DrawLine.Start();
	}

	private void CopyEveryHoliday(Parameter pr) {
		if(pr.arParameter == null) return;
		for(int i=0 ; i < pr.arParameter.Length ; i++) {
			CopyHoliday(pr,pr.arParameter[i]);
			if(pr.arParameter[i].arParameter != null && 0 < pr.arParameter[i].arParameter.Length) {
				CopyEveryHoliday(pr.arParameter[i]);
			}
		}
	}
	/// <summary>
	/// Copies the parent's holiday flags for the child's date range into a new array, then repeats
	/// for the child's own children. For example, a parent starting on the 1st and a child running
	/// from the 5th to the 9th give offset 4 and length 5. An hourly parent passes its single day.
	/// The child's range must lie inside the parent's or Array.Copy throws.
	/// </summary>
	private void CopyHoliday(Parameter Spr,Parameter Cpr) {
		int start = 0;
		int end   = 0;
		if(Spr.lblLines == 3) {
			start = 0;
			end   = 1;
		}
		else {
			start = (Cpr.StartDay - Spr.StartDay).Days;
			end   = (Cpr.EndDay - Cpr.StartDay).Days + 1;
		}
		Cpr.Holiday = new int[end];
		Array.Copy(Spr.Holiday,start,Cpr.Holiday,0,end);
		if(Cpr.arParameter != null && 0 < Cpr.arParameter.Length) {
			for(int i=0 ; i < Cpr.arParameter.Length ; i++) {
				CopyHoliday(Cpr, Cpr.arParameter[i]);
			}
		}
	}
	/// <summary>
	/// Asks twice when the row has a sub-schedule and refuses to remove the last row. The row's
	/// children are dropped before it is removed, the window shrinks by one row and all boxes are
	/// rebuilt.
	/// </summary>
	private void DeleteUnitBox() {
		string s = UnitBox[cf].Text;
		if(pr.ShowTitle) s = TitleBox[cf].Text;
		if(pr.arParameter[cf].arParameter != null) {
			if(MessageBox.Show("この工程（" + s +"）には子工程があります。\r\n子工程を削除しますか？",
				"確認",MessageBoxButtons.OKCancel) != DialogResult.OK) return;
		}

		if(MessageBox.Show("この工程（" +s + "）を削除しますか？",
			"確認",MessageBoxButtons.OKCancel) != DialogResult.OK) return;
		if(pr.arParameter.Length == 1) {
			MessageBox.Show("最後の工程は削除できません。"
				          ,"確認",MessageBoxButtons.OK);
			return;
		}
		pr.arParameter[cf].arParameter = null;
		pr.arParameter[cf].lblLines = 2;
		DeleteArParameter(pr,cf);
		RectHeight -= UnitHeight;
		SetWindowBounds();
		CreateBoxes();
		tm_DrawLine.Start();
	}
	/// <summary>
	/// Detaches the current boxes from their panels so that CreateBoxes can build fresh ones from
	/// the model.
	/// </summary>
	private void RemoveBoxes() {
		if(UnitBox == null) return;
		for(int i=0; i<UnitBox.Length ; i++) {
			plTitle.Controls.Remove(lblDevide[i]);
			plTable.Controls.Remove(UnitBox[i]);
			plTitle.Controls.Remove(TitleBox[i]);
		}
	}
	/// <summary>
	/// Compacts the array after removing index del. Links to the removed row are cleared and higher
	/// link indices drop by one. Rows ordered below it move up, e.g. removing a row with Order 1
	/// turns FollowUp 4 into 3 and Order 3 into 2.
	/// </summary>
	private void DeleteArParameter(Parameter prm , int del) {
		for(int i=0; i < prm.arParameter.Length ;i++) {
			if(prm.arParameter[i].FollowUp == del) {
				prm.arParameter[i].FollowUp = -1;
			}
			else if(del < prm.arParameter[i].FollowUp) prm.arParameter[i].FollowUp--;
		}

		int j = 0;
		Parameter[] prm2 = new Parameter[prm.arParameter.Length -1];
		for(int i=0; i < prm.arParameter.Length ; i++) {
			if(i != del ) {
				prm2[j] = prm.arParameter[i];
				if(prm.arParameter[del].Order < prm2[j].Order ) prm2[j].Order--;
				j++;
			}
		}
		prm.arParameter = new Parameter[prm2.Length];
		Array.Copy(prm2,prm.arParameter,prm2.Length);
	}
	private void InsertUnitBox(int line , MouseButtons mb) {
		int i = pr.arParameter.Length;
		// Caps the total row height at 560 px, e.g. with 20 px rows an insert is refused once 29
		// rows exist.
		if(560 < UnitHeight * i) {
			MessageBox.Show("工程数の上限です。","確認",MessageBoxButtons.OK);
			return;
		}
		//挿入方法１：下位工程を同じ日付で作成する処理a
		if(mb == MouseButtons.Left) {
			// Opens slot i with rows at or below line shifted down. The row above (Order line-1)
			// keeps its Order, which the placement loop below relies on; that loop stops before
			// the still-empty slot i.
			CreateNewArParameter(i , line);
			DateTime sd =pr.StartDay;
			DateTime ed = pr.StartDay;
			int span = (pr.EndDay - pr.StartDay).Days;
			// Default length: span/10 days for daily ranges over 20 days, MinStep steps (one hour)
			// in the hourly view, otherwise a single day.
			if(pr.lblLines < 3 &&  20 < span) ed = ed.AddDays(span / 10);
			else if(pr.lblLines == 3 ) ed= ed.AddDays(MinStep-1);
			span = (ed - sd).Days;
			if(0 < line) {
				for(int j=0 ; j<(pr.arParameter.Length - 1); j++) {
					if(pr.arParameter[j].Order == line-1) {
						// If the new bar fits after the row above it, it starts the day after that
						// row ends; otherwise it is placed at the end of the range. In the hourly
						// view it goes into the last hour, or right after the row above, six steps
						// long.
						if(pr.lblLines < 3 && span < (pr.EndDay - pr.arParameter[j].EndDay).Days) {
							sd = pr.arParameter[j].EndDay.AddDays(1);
							ed = sd.AddDays(span);
						}
						else {
							if(pr.lblLines < 3) {
								sd= pr.EndDay.AddDays(-1*span);
								ed = pr.EndDay;
							}
							else if(pr.lblLines == 3
								&& (pr.StartDay.AddDays(MinStep*23 )
								<= pr.arParameter[j].EndDay)) {
								sd= pr.StartDay.AddDays(MinStep*23);
								ed = sd.AddDays(5);
							}
							else if(pr.lblLines == 3) {
								sd = pr.arParameter[j].EndDay.AddDays(1);
								ed = sd.AddDays(5);
							}
							else sd = ed = pr.arParameter[j].StartDay;
						}
					}
				}
			}
			if(pr.lblLines < 3 && pr.EndDay < ed ) ed = pr.EndDay;
			pr.arParameter[i] = new Parameter(line,sd,ed,"");
			// Copies the font from the previous slot, so at least one row must already exist;
			// DeleteUnitBox keeps the last one.
			pr.arParameter[i].pFont = pr.arParameter[i-1].pFont;
		}
		//挿入方法２：過去に作成した工程表を取り込む処理
		else if(mb == MouseButtons.Right)  {
			if(pr.lblLines == 3) {
				MessageBox.Show("１日の時間工程に工程を取り込むことはできません。"
					,"確認",MessageBoxButtons.OK);
				return;
			}
			fmPrInport fpri = new fmPrInport(this.MdiParent.Left + this.Left,this.MdiParent.Top + this.Top);
			ippr = fpri.GetPr();
			fpri.Dispose();
			if(ippr==null) return;

			int sp1 = (ippr.EndDay - ippr.StartDay).Days;
			int sp0 = (pr.EndDay - pr.StartDay).Days;
			// An imported schedule longer than this range either stops the import or, with
			// PassWordRight, extends the end date through ShiftDate in "endday" mode.
			if(sp0 < sp1) {
				if(!PassWordRight) {
					MessageBox.Show("取込む工程のほうが長期です、この工程表の期間を延長してから再度取込んで下さい。"
						            ,"確認",MessageBoxButtons.OK);
					return;
				}
				if(PassWordRight) {
					if(MessageBox.Show("取込む工程のほうが長期間です、" + this.Text + " の期間を取込む工程に合わせて自動延長しますか？"
						              ,"確認",MessageBoxButtons.OKCancel) != DialogResult.OK) return;
					McMode = "endday";
					ShiftDate(pr.StartDay,pr.StartDay.AddDays(sp1));
				}
			}
			// Moves the imported tree so it starts on pr.StartDay, e.g. an import starting 10 days
			// earlier is shifted 10 days later.
			int sp2 = (pr.StartDay - ippr.StartDay).Days;
			ShiftDaysPr (ippr,sp2);
			ippr.Order = line;
			CreateNewArParameter(i , line);
			pr.arParameter[i] = ippr;
		}
		CopyHoliday(pr,pr.arParameter[i]);
		RectHeight += UnitHeight;
		SetWindowBounds();
		CreateBoxes();
	}
	/// <summary>
	/// Grows pr.arParameter by one slot at index i, which must equal the old length; the new slot
	/// stays null until the caller fills it. Orders at or after line are incremented.
	/// </summary>
	private void CreateNewArParameter(int i ,int line) {
		Parameter[] arNp = new Parameter[i];
		Array.Copy(pr.arParameter,arNp,i);
		pr.arParameter = new Parameter[i+1];
		for(int j = 0;j< arNp.Length;j++) {
			pr.arParameter[j] = arNp[j];
			if(line <= pr.arParameter[j].Order) pr.arParameter[j].Order++;
		}
	}
	private void SaveData() {
		// A file saved while open elsewhere carries OnEdit, and this session refuses to overwrite
		// it.
		if(pr.OnEdit) {
			MessageBox.Show("他で編集中の為、データを保存できません。","編集中"
				,MessageBoxButtons.OK);
			return;
		}
		try {
			c_Bfs cs = new c_Bfs(Application.StartupPath + "\\SystemPr");
			SystemPrm8 sp = (SystemPrm8)cs.Read();
			saveFileDialog1.FileName = FileDirectory;
			//保存先が未登録または、編集状態の場合ファイルを保存
			System.Windows.Forms.DialogResult dr = DialogResult.OK;
			// Without edits dr stays OK, so the data is written to the existing path without a
			// dialog.
			if(Edit) dr = saveFileDialog1.ShowDialog();
			//保存せずに終了する確認を取り消した場合は、再度保存先を選択させる
			if(SaveMode == "Quit" && dr == DialogResult.Cancel
				&& MessageBox.Show("データを保存ぜすに終了します。","確認",MessageBoxButtons.OKCancel)
				== DialogResult.Cancel) dr = saveFileDialog1.ShowDialog();
			//ファイルを保存しない場合の処理
			if(dr == DialogResult.Cancel) {
				// Declining to save still clears the OnEdit flag in the existing file, so other
				// sessions can save it again.
				if(-1 < FileDirectory.IndexOf(System.IO.Path.DirectorySeparatorChar)) {
					c_Bfs cb = new c_Bfs(FileDirectory);
					Parameter cpr = (Parameter) cb.Read();
					cpr.OnEdit = false;
					cb.Write(cpr);
					cb.Dispose();
				}
				return;
			}
			string fn = CheckFileName(saveFileDialog1.FileName);
			// Saving under a new name releases the OnEdit flag in the previous file.
			if(fn != FileDirectory && -1 < FileDirectory.IndexOf(System.IO.Path.DirectorySeparatorChar)) {
				c_Bfs cb = new c_Bfs(FileDirectory);
				Parameter cpr = (Parameter) cb.Read();
				cpr.OnEdit = false;
				cb.Write(cpr);
				cb.Dispose();
			}
			pr.UnitHeight = UnitHeight;
			c_Bfs cfile = new c_Bfs(fn);
			// While the form stays open the file is written with OnEdit set, so another session
			// opening it shows the marker and refuses to save. The in-memory flag is reset right
			// after writing.
			if(SaveMode != "Quit") pr.OnEdit = true;
			cfile.Write(pr);
			pr.OnEdit = false;
			cfile.Dispose();
			Edit = false;
			FileDirectory = fn;
			if(SaveMode == "Quit") {
				// On close the saved path is stored in the system settings.
				sp.FileDirectory=FileDirectory;
				cs.Write(sp);
			}
		}
		catch {
			MessageBox.Show("データ保存に失敗しました。","エラー",MessageBoxButtons.OK);
		}
	}
	private string CheckFileName(string s) {
		// Forces the .sdl extension, e.g. "plan.txt" and "plan" both become "plan.sdl".
		return System.IO.Path.ChangeExtension(s, ".sdl");
	}
	/// <summary>
	/// Rebuilds all row controls from pr.arParameter. Call it after any change to the row count or
	/// dates; the boxes of the previous build are detached first.
	/// </summary>
	private void CreateBoxes() {
		RemoveBoxes();
		int max = pr.arParameter.Length;
		UnitBox  = new TextBoxU[max];
		TitleBox = new TextBox[max];
		lblDevide = new Label[max];

		for(int i=0;i<max;i++) {
			lblDevide[i] = new Label();
			lblDevide[i].BackColor = Color.Blue;
			lblDevide[i].Height = 1;
			lblDevide[i].Left = 0;
			lblDevide[i].Top = i * UnitHeight;
			lblDevide[i].Width = 0;
			plTitle.Controls.Add(lblDevide[i]);

		}
		for(int i=0;i<max;i++) {
			InitializeUnitBox(i,pr.arParameter[i].Text
				,pr.arParameter[i].bColor,pr.arParameter[i].fColor
				,pr.arParameter[i].cColor,pr.arParameter[i].cWidth
				,pr.arParameter[i].pFont
				,pr.arParameter[i].FollowUp,pr.arParameter[i].Order
				,pr.arParameter[i].StartDay,pr.arParameter[i].EndDay);
			InitializeTitleBox(i);
		}
	}
	private void InitializeUnitBox(int i, string TXT ,Color bCL, Color fCL,Color cCL,int cWD
		,Font FT, int FU, int OD,DateTime SD,DateTime ED) {
		this.UnitBox[i] = new TextBoxU();
		this.UnitBox[i].Name = i.ToString();
		this.UnitBox[i].BorderStyle    = System.Windows.Forms.BorderStyle.Fixed3D;
		this.UnitBox[i].BackColor = bCL;
		this.UnitBox[i].ForeColor = fCL;
		this.UnitBox[i].ChildColor = cCL;
		this.UnitBox[i].ChildLineWidth = cWD;
		this.UnitBox[i].Font      = FT;
		this.UnitBox[i].FollowUp  = FU;
		if(plTitle.Width==0) this.UnitBox[i].Text      = TXT;
		this.UnitBox[i].TextAlign = System.Windows.Forms.HorizontalAlignment.Center;
		this.UnitBox[i].Multiline = true;
		this.UnitBox[i].ImeMode   = System.Windows.Forms.ImeMode.On;
		// Bar geometry from dates: Left is the day offset times the column width and Width is the
		// inclusive day count times it, e.g. starting 3 days in for 4 days at 20 px gives Left 60,
		// Width 80. Top sits one pixel below the row's grid line.
		UnitBox[i].Left   = (SD - pr.StartDay     ).Days * BoxPitch;
		UnitBox[i].Top    = (pr.lblLines + OD) * UnitHeight + 1;
		UnitBox[i].Width  = ((ED - SD).Days + 1) * BoxPitch;
		UnitBox[i].Height = UnitHeight - 1;
		UnitBox[i].TabStop= false;
		UnitBox[i].ContextMenu   = this.contextMenu1;
		this.UnitBox[i].MouseDown+=new System.Windows.Forms.MouseEventHandler(this.UnitBox_MouseDown);
		this.UnitBox[i].MouseMove+=new System.Windows.Forms.MouseEventHandler(this.UnitBox_MouseMove);
		this.UnitBox[i].MouseUp+=new System.Windows.Forms.MouseEventHandler(this.UnitBox_MouseUp);
		this.UnitBox[i].DoubleClick+=new System.EventHandler(this.UnitBox_DoubleClick);
		this.UnitBox[i].TextChanged+=new System.EventHandler(this.UnitBox_TextChanged);
		this.UnitBox[i].Enter+=new System.EventHandler(this.tb_Enter);
		this.plTable.Controls.Add(UnitBox[i]);
		this.UnitBox[i].Focus();
	}
	private void InitializeTitleBox(int i) {
		this.TitleBox[i] = new System.Windows.Forms.TextBox();
		this.TitleBox[i].Name = i.ToString();
		this.TitleBox[i].Multiline = true;
		this.TitleBox[i].Left   = 0;
		// Placed by Order, not by index, below the header rows.
		this.TitleBox[i].Top    = (pr.arParameter[i].Order + pr.lblLines ) * UnitHeight;
		this.TitleBox[i].Height = UnitHeight;
		this.TitleBox[i].Width  = plTitle.Width ;
		this.TitleBox[i].BackColor=Color.Azure;
		this.TitleBox[i].ForeColor = pr.arParameter[i].fColor;
		this.TitleBox[i].Text = pr.arParameter[i].Text;
		this.TitleBox[i].Font = pr.arParameter[i].pFont;
		this.TitleBox[i].TextAlign = System.Windows.Forms.HorizontalAlignment.Left;
		this.TitleBox[i].ImeMode   = System.Windows.Forms.ImeMode.On;
		this.TitleBox[i].ContextMenu   = this.contextMenu2;
		this.TitleBox[i].TextChanged+=new System.EventHandler(this.TitleBox_TextChanged);
		this.TitleBox[i].MouseDown+=new System.Windows.Forms.MouseEventHandler(this.TitleBox_MouseDown);
		this.TitleBox[i].Enter+=new System.EventHandler(this.tb_Enter);
		this.plTitle.Controls.Add(TitleBox[i]);
		if(pr.ShowTitle) this.TitleBox[i].Focus();
	}
	/// <summary>
	/// Draws the grid, link lines, sub-schedule frames and today marker straight onto the panels.
	/// Drawing through CreateGraphics does not persist, so plTable_Paint schedules a redraw through
	/// tm_DrawLine after each paint.
	/// </summary>
	private void DrawLine() {
		if(!FormInit) return;
		Graphics g    = plTable.CreateGraphics();
		Graphics tm   = plTitle.CreateGraphics();
		Pen      p    = new Pen(System.Drawing.Color.Black);
		Pen      bp   = new Pen(System.Drawing.Color.Blue,1);
		Pen      rp   = new Pen(System.Drawing.Color.Red);

		//色再描画での文字の削除を防ぐ為にここに色塗り処理を置いている
		if(DrawRag == 0) {
			g.Clear(plTable.BackColor);
			tm.Clear(plTable.BackColor);
		}
		DrawRag++;
		if(DrawRag == MaxDrawRag) DrawRag = 0;

		//縦線を引く処理
		System.Drawing.Point SP;
		System.Drawing.Point EP;
		SP = new Point();
		EP = new Point();
		SP.Y = UnitHeight * pr.lblLines;
		EP.Y = (UnitBox.Length + pr.lblLines ) * UnitHeight;
		//今日を示す線の設定
		lbTodayLine.Top = SP.Y;
		lbTodayLine.Height = EP.Y - SP.Y;
		int Duration = Days;
		if(pr.lblLines == 3) Duration = 24 * MinStep;
		// dt starts one day early, so the line at x = i * BoxPitch is red when the column to its
		// left is a Sunday. The final line reaches the top of the panel and is never red. In the
		// hourly view only every MinStep-th line, one per hour, is drawn.
		DateTime dt =  pr.StartDay.AddDays(-1);
		for(int i = 0 ; i <= Duration ; i++ ) {
			if(i==Duration) SP.Y = 0;
			if(pr.lblLines != 3 || i % MinStep == 0) {
				SP.X = EP.X = i * BoxPitch;
				if(pr.lblLines==2 && dt.DayOfWeek.ToString() == "Sunday" && i != Duration) {
					g.DrawLine(rp  ,SP,EP);
				}
				else if(3 < BoxPitch) {
					g.DrawLine(p  ,SP,EP);
				}
				dt = dt.AddDays(1);
			}
		}
		//横線を引く処理
		SP.X = 0;
		EP.X = Days * BoxPitch;
		if(pr.lblLines == 3 ) {
			EP.X = BoxPitch * (24 * MinStep);
		}
		// Indexed by Order, so the Orders must be exactly 0 to n-1 with no repeats. A row's Line
		// flag turns its top grid line blue.
		bool[] arline = new bool[UnitBox.Length];
		for(int i=0 ; i < UnitBox.Length ; i++) {
			arline[pr.arParameter[i].Order] = pr.arParameter[i].Line;
		}
		for(int i = pr.lblLines ; i < UnitBox.Length + pr.lblLines + 1 ; i++ )	{
			SP.Y = EP.Y = i * UnitHeight;
			if(i < pr.lblLines + UnitBox.Length && arline[i - pr.lblLines]) {
				g.DrawLine(bp  , SP, EP);
			}
			else {
				g.DrawLine(p  , SP, EP);
			}
		}
		//空白の部分の下線を引く処理
		SP.X = 0;
		EP.X = plTitle.Width;
		SP.Y = EP.Y = plTitle.Height - 1;
		tm.DrawLine(p ,SP,EP);

		//子工程を親工程へ繋げる処理
		Pen cp   = new Pen(System.Drawing.Color.Red,4);
		for(int i=0 ; i < pr.arParameter.Length ; i++) {
			if(UnitBox[i].FollowUp != -1) {
				SP.X = UnitBox[i].Left;
				SP.Y = UnitBox[i].Top + UnitHeight / 2;
				EP.X = UnitBox[UnitBox[i].FollowUp].Left + UnitBox[UnitBox[i].FollowUp].Width;
				EP.Y = UnitBox[UnitBox[i].FollowUp].Top +  UnitHeight / 2;
				g.DrawLine(cp,SP,EP);
				if(UnitBox[i].FollowUp == f || i == f) MaxDrawRag = 5;
				else MaxDrawRag = 20;
			}
		}

		g.Dispose();
		tm.Dispose();
		p.Dispose();
		bp.Dispose();
		rp.Dispose();
		cp.Dispose();
		DrawSubScheduleLine();
		TodayCircle();
	}
	/// <summary>
	/// 子工程を持つ工程のバーを子工程線（色 ChildColor、幅 ChildLineWidth）で囲む。
	/// バーの外側に塗るので、バー自身と連結線の下には隠れない。幅 0 は描かない。
	/// </summary>
	private void DrawSubScheduleLine() {
		if(!FormInit || UnitBox == null) return;
		Graphics g = plTable.CreateGraphics();
		int max = UnitBox.Length;
		// Bars and rows can differ in count while they are being rebuilt, so only the overlap is
		// drawn.
		if(pr.arParameter.Length < max) max = pr.arParameter.Length;
		for(int i=0 ; i < max ; i++) {
			int w = UnitBox[i].ChildLineWidth;
			if(pr.arParameter[i].arParameter == null || w <= 0) continue;
			SolidBrush br = new SolidBrush(UnitBox[i].ChildColor);
			g.FillRectangle(br, UnitBox[i].Left - w, UnitBox[i].Top - 1,
				UnitBox[i].Width + w * 2, UnitBox[i].Height + 2);
			br.Dispose();
		}
		g.Dispose();
	}
	private void SetSpanlbl() {
		lbl_StartDay.Text = pr.StartDay.ToShortDateString();
		lbl_EndDay.Text   = pr.EndDay.ToShortDateString();
		// The date labels are anchored to the right of the bar, e.g. a 548 px bar puts the start
		// date at 386. A single-day range hides the start date and dash.
		lbl_StartDay.Left = lblBar.Width - 162;
		lbl_to.Left   = lblBar.Width - 89;
		lbl_EndDay.Left   = lblBar.Width - 74;
		if(lbl_StartDay.Text == lbl_EndDay.Text) {
			lbl_StartDay.Visible
				= lbl_to.Visible = false;
		}
	}
	/// <summary>
	/// Tests the dropped bar's top-left corner against each other bar. For a new link the target is
	/// shrunk by 5 px on each side and the whole chain must still fit in TableWidth. For the
	/// current predecessor the target is grown by 5 px. Returns the first hit or -1; e.g. a target
	/// at Left 100, Width 80 accepts x from 106 to 174.
	/// </summary>
	private int CoveredBox(int f) {
		int tg = 5;
		for(int j=0 ; j < UnitBox.Length ; j++) {
			if(j != f) {
				if(UnitBox[f].FollowUp!=j) {
					if(ptInRect(UnitBox[f].Left,UnitBox[f].Top
						,UnitBox[j].Left+tg,UnitBox[j].Width - tg * 2
						,UnitBox[j].Top + tg,UnitHeight - tg * 2)
						&& UnitBox[j].Left + UnitBox[j].Width + UnitBoxTotalWidth(f)
						< pr.TableWidth) {
						return j;
					}
				}
				else {
					if(ptInRect(UnitBox[f].Left,UnitBox[f].Top
						,UnitBox[j].Left - tg,UnitBox[j].Width + tg *2
						,UnitBox[j].Top - tg,UnitHeight + tg * 2))
						return j;
				}
			}
		}
		return -1;//UnitBoxが無い時
	}
	private bool ptInRect(int x,int y,int l,int w,int t,int h){
		// Strict bounds: a point on the edge does not count as inside.
		if(l < x &&x < l+w  && t < y && y < t+h) return true;
		else return false;
	}
	/// <summary>
	/// Every other bar within 3 px of the same Top is on the same row and is pushed one row in the
	/// Vektor direction. Moveaside recurses, so the push cascades until a row is free.
	/// </summary>
	private void IsoBarCheck(int i) {
		for(int j=0 ; j<UnitBox.Length ; j++) {
			if(j != i && System.Math.Abs(UnitBox[j].Top - UnitBox[i].Top) < 3 ) {
				Moveaside(j);
			}
		}
	}
	private void Moveaside(int ms) {//上記処理の実際に移動させる部分
		TextBoxU cTb = UnitBox[ms];
		Control cTb2 = TitleBox[ms];
		cTb.Top = cTb2.Top = cTb2.Top + UnitHeight * Vektor;
		pr.arParameter[ms].Order += Vektor;
		AdjustLocation(ms);
		IsoBarCheck(ms);
	}
	private void isBlankline() { //使われていない
		for(int i = 0 ; i < UnitBox.Length;i++) {
			bool blank = false;
			for(int j = 0 ; j < UnitBox.Length;j++) {
				if(UnitHeight * (i+2)+1 == UnitBox[j].Top) blank = true;
			}
			if(!blank) {
				for(int j = 0 ; j < UnitBox.Length;j++) {
					if(UnitHeight * (i+2)+1 < UnitBox[j].Top) {
						UnitBox[j].Top -= UnitHeight;
						pr.arParameter[i].Order--;
					}
				}
			}
		}
	}
	/// <summary>
	/// Moves each successor of bar f so it starts at f's end, shifting its dates and sub-schedules
	/// by whole columns, then repeats down the chain. For example, f ending at 200 with a successor
	/// at 160 and 20 px columns shifts the successor 2 days later.
	/// </summary>
	private void FollowMe(int f) {
		for(int i=0 ; i < pr.arParameter.Length ; i++) {
			if(i != f && pr.arParameter[i].FollowUp == f) {
				ShiftDaysPr(pr.arParameter[i],
				((UnitBox[f].Left + UnitBox[f].Width - UnitBox[i].Left) / BoxPitch));
				CopyHoliday(pr, pr.arParameter[i]);
				UnitBox[i].Left = UnitBox[f].Left + UnitBox[f].Width;
				FollowMe(i);
			}
		}
	}
	/// <summary>
	/// Walks the successor chain depth first and returns the EndDay of the last successor visited,
	/// or dt unchanged when there is none.
	/// </summary>
	private DateTime FinalEndDay(int f, DateTime dt) {
		for(int i=0 ; i < pr.arParameter.Length ; i++) {
			if(i != f && pr.arParameter[i].FollowUp == f) {
				dt = pr.arParameter[i].EndDay;
				dt = FinalEndDay(i,dt);
			}
		}
		return dt;
	}
	/// <summary>
	/// If the bar's chain would run past TableWidth it is moved left or narrowed, depending on
	/// MouseMode. Left, Top and the right edge are then snapped to the grid, and Top is kept within
	/// the row range. Width is at least one column, and a final check keeps the chain inside the
	/// table.
	/// </summary>
	private void AdjustLocation(int af) {
		int gap = pr.TableWidth - (UnitBox[af].Left + UnitBoxTotalWidth(af));
		if(gap < 0) {
			gap--;
			if(MouseMode == "move")       UnitBox[af].Left += gap;
			else if(MouseMode == "stretch") UnitBox[af].Width += gap;
		}
		UnitBox[af].Left  = adjust(0,BoxPitch,UnitBox[af].Left);
		if(UnitBox[af].Left < 0) UnitBox[af].Left = 0;
		UnitBox[af].Top   = adjust(1+UnitHeight * pr.lblLines
			              ,UnitHeight,UnitBox[af].Top);
		if(UnitBox[af].Top < (1 + UnitHeight * pr.lblLines))
			UnitBox[af].Top = 1+UnitHeight * pr.lblLines;
		else if((UnitBox.Length + pr.lblLines - 1 ) * UnitHeight < UnitBox[af].Top)
			UnitBox[af].Top = (UnitBox.Length + pr.lblLines - 1 ) * UnitHeight+1;
		TitleBox[af].Top = UnitBox[af].Top - 1;
		UnitBox[af].Width = adjust(0,BoxPitch,UnitBox[af].Left
			              + UnitBox[af].Width) - UnitBox[af].Left;
		if(UnitBox[af].Width < BoxPitch) UnitBox[af].Width = BoxPitch;
		gap = pr.TableWidth - (UnitBox[af].Left + UnitBoxTotalWidth(af));
		if(gap < 0 ) UnitBox[af].Left += gap;
	}
	/// <summary>
	/// Snaps the bar, then writes its row and dates back to the model. Returns false when the user
	/// declines a change that would drop or conflict with sub-schedules; in that case the old width
	/// is restored.
	/// </summary>
	private bool UnitBoxLocationAdjust(int af) {
		AdjustLocation(af);
		VacantLine = pr.arParameter[af].Order;
		pr.arParameter[af].Order = UnitBox[af].Top/UnitHeight - pr.lblLines;
		Vektor = 1;
		// Moving up or staying keeps Vektor at +1, so displaced bars go down; moving down gives
		// -1. For example, Order 4 to 2 gives 4 - 2 = 2, so +1.
		if(VacantLine - pr.arParameter[af].Order < 0 ) {
			Vektor = -1;
		}
		//親子の処理
		int span = UnitBox[af].Left / BoxPitch;
		TimeSpan ts =  pr.StartDay.AddDays(span) - pr.arParameter[af].StartDay;
		span = ts.Days;
		if(span != 0) ShiftDaysPr( pr.arParameter[af], span);
		else {
			span = UnitBox[af].Width / BoxPitch;
			// In the hourly view a one-step width counts as two steps.
			if(pr.lblLines == 3 && span == 1) span++;
			ts = pr.arParameter[af].EndDay - pr.arParameter[af].StartDay;
			DateTime ed = pr.arParameter[af].StartDay.AddDays(span-1);
			if(span == ts.Days + 1) {
				return true;
			}
			else if(span < ts.Days + 1) {
				if(pr.arParameter[af].arParameter != null
					&& 0 < pr.arParameter[af].arParameter.Length) {
					string mes = ChildrenEndingAfter(pr.arParameter[af],ed);
					if(mes != "") {
						DrawRag = 0;
						DrawLine();
						MessageBox.Show(mes + "\r\nの工程がある為、工程を短縮できません。",
							"確認",MessageBoxButtons.OK);
						UnitBox[af].Width = (ts.Days + 1 ) * BoxPitch;
						return false;
					}
				}
				if(span == 1 && pr.arParameter[af].arParameter != null ) {
					DrawRag = 0;
					DrawLine();
					if(MessageBox.Show("工程が１日になった為、下位の工程を削除します。",
						"確認",MessageBoxButtons.OKCancel) == DialogResult.Cancel) {
						UnitBox[af].Width = (ts.Days + 1 ) * BoxPitch;
						return  false;
					}
					else {
						pr.arParameter[af].arParameter = null;
					}
				}
			}
			else if(ts.Days + 1 < span && ts.Days == 0 && pr.arParameter[af].arParameter != null) {
				System.Windows.Forms.DialogResult dr = MessageBox.Show("１日の時間工程表がある為、日数を延長できません。\r\n１日の時間工程表を破棄しますか？"
																 ,"確認",MessageBoxButtons.OKCancel);
				if(dr == DialogResult.OK) {
					pr.arParameter[af].arParameter = null;
					pr.arParameter[af].lblLines = 2;
					pr.arParameter[af].Memo="";
					pr.arParameter[af].UnitHeight = UnitHeight;
				}
				else if(dr == DialogResult.Cancel)  {
					UnitBox[af].Width = BoxPitch;
					ed = pr.arParameter[af].StartDay;
					return false;
				}
			}
			pr.arParameter[af].EndDay = ed;
			if(pr.arParameter[af].StartDay == pr.arParameter[af].EndDay) {
				pr.arParameter[af].arParameter = null;
			}
		}
		// Only daily-view rows keep holiday flags, so these are recopied for the new range.
		if(pr.arParameter[af].lblLines == 2) CopyHoliday(pr,pr.arParameter[af]);
		return true;
	}
	/// <summary>
	/// Width of bar ff plus its longest successor chain, e.g. a 60 px bar whose successors are 40
	/// (followed by 50) and 80 gives 60 + max(90, 80) = 150.
	/// </summary>
	private int UnitBoxTotalWidth(int ff) {
		int width=0 ,maxwidth= 0;
		for(int i =0 ; i < UnitBox.Length ; i++) {
			if(i != ff && UnitBox[i].FollowUp == ff) {
				width = UnitBoxTotalWidth(i);
				if(maxwidth < width) maxwidth = width;
			}
		}
		return UnitBox[ff].Width + maxwidth;
	}
	/// <summary>
	/// Moves a row and every nested sub-schedule by sf days, keeping all lengths.
	/// </summary>
	private void ShiftDaysPr(Parameter prm,int sf) {
		prm.StartDay = prm.StartDay.AddDays(sf);
		prm.EndDay = prm.EndDay.AddDays(sf);
		if(prm.arParameter != null && 0 < prm.arParameter.Length) {
			for(int i=0 ; i < prm.arParameter.Length ; i++) {
				ShiftDaysPr(prm.arParameter[i],sf);
			}
		}
	}
	/// <summary>
	/// Lists, one per line, the texts of the direct children that end after ed; an empty string
	/// means the row can be shortened.
	/// </summary>
	private string ChildrenEndingAfter(Parameter prm , DateTime ed){
		string st="";
		if(prm.arParameter == null || prm.arParameter.Length == 0) return st;
		for(int i= 0 ; i < prm.arParameter.Length ; i++) {
			if(ed < prm.arParameter[i].EndDay) {
				st = st + prm.arParameter[i].Text + "\r\n";
			}
		}
		return st;
	}
	/// <summary>
	/// Rounds v to the nearest multiple of pit counted from offset, with halves rounding up, e.g.
	/// with pit 20 the value 47 becomes 40 and 53 becomes 60.
	/// </summary>
	private int adjust(int offset,int pit,int v) {
		int lsp = (v - offset) % pit;
		if(lsp < pit /2) v = v - lsp;
		if(lsp >= pit /2) v = v + pit - lsp;
		return v;
	}
	/// <summary>
	/// Builds one day label per day and one month label per month crossed, each month label
	/// widening as its days are added. pr.Holiday must have at least Days entries. It then decides
	/// between the daily and hourly views and, for the hourly one, divides BoxPitch per hour and
	/// adds 24 hour labels.
	/// </summary>
	private void SetDaylbl() {
		lday = new Label[Days];
		lmonth = new Label[1];
		DateTime dt = pr.StartDay;
		int m1 = dt.Month;
		int m2 = 0;
		int cellw = 1;
		CreateMonthLabel(m2 ,m1 ,0);
		int i=0;
		while(dt <= pr.EndDay) {
			if(dt.Month != m1) {
				cellw = 1;
				m1 = dt.Month;
				// Grows lmonth by one slot while keeping the existing labels.
				Label[] tlbl = new Label[lmonth.Length];
				Array.Copy(lmonth,0,tlbl,0,lmonth.Length);
				m2++;
				lmonth = new Label[m2+1];
				lmonth[m2] = new Label();
				Array.Copy(tlbl,0,lmonth,0,tlbl.Length);
				CreateMonthLabel(m2 ,m1 ,BoxPitch * i);
			}
			lmonth[m2].Width = BoxPitch * cellw;
			CreateDayLabel(i , dt);
			cellw++;
			i++;
			dt = dt.AddDays(1);
		}
		pr.lblLines = 2;
		if(Days == 1) pr.lblLines = 3;
		if(pr.lblLines==3) {
			BoxPitch /= 24;
			lhour = new Label[24];
			for(int j=0 ; j < 24 ; j++) {
				CreateHourLabel(j);
			}
		}
	}
	private void CreateMonthLabel(int m2,int m1,int wid){
		lmonth[m2] = new Label();
		int tm;
		// Alternates the colour of neighbouring month labels by even or odd index.
		System.Math.DivRem(m2,2,out tm);
		if(tm == 0) lmonth[m2].BackColor = System.Drawing.Color.LightGreen;
		else        lmonth[m2].BackColor = System.Drawing.Color.PaleGreen;
		lmonth[m2].TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
		lmonth[m2].Text   = m1.ToString();
		lmonth[m2].Left   = wid;
		lmonth[m2].Width  = 0;
		lmonth[m2].Top    = 0;
		lmonth[m2].Height = UnitHeight;
		lmonth[m2].BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D;
		plTable.Controls.Add(lmonth[m2]);
	}
	private void CreateDayLabel(int i,DateTime dt){
		lday[i]        = new Label();
		lday[i].Name   = i.ToString();
		lday[i].BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D;
		lday[i].TextAlign   = System.Drawing.ContentAlignment.MiddleCenter;
		lday[i].Text   = dt.Date.Day.ToString();
		int fp = 9;
		// Narrow columns get the smaller font size.
		if(BoxPitch < 21) fp=8;
		System.Drawing.Font tf = new System.Drawing.Font("MS UI Gothic",fp);
		lday[i].Font   = tf;
		lday[i].Left   = BoxPitch * i;
		lday[i].Top    = UnitHeight;
		lday[i].Width  = BoxPitch;
		lday[i].Height = UnitHeight;
		if(pr.Holiday[i] == 0) lday[i].BackColor= System.Drawing.Color.Lavender;
		if(pr.Holiday[i] == 1) lday[i].BackColor= System.Drawing.Color.LightPink;
		if(pr.Holiday[i] == 2) lday[i].BackColor= System.Drawing.Color.HotPink;
		lday[i].MouseDown  += new System.Windows.Forms.MouseEventHandler(this.lday_MouseDown);
		lday[i].MouseEnter += new System.EventHandler(this.lday_MouseEnter);
		lday[i].MouseLeave += new System.EventHandler(this.lday_MouseLeave);
		plTable.Controls.Add(lday[i]);
	}
	private void CreateHourLabel(int i) {
		lhour[i]        = new Label();
		lhour[i].Name   = i.ToString();
		lhour[i].BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D;
		lhour[i].BackColor  = System.Drawing.Color.LightYellow;
		lhour[i].TextAlign   = System.Drawing.ContentAlignment.MiddleCenter;
		lhour[i].Text   = i.ToString();
		int fp = 9;
		if(BoxPitch < 21)  fp=8;
		System.Drawing.Font tf = new System.Drawing.Font("MS UI Gothic",fp);
		lhour[i].Font   = tf;
		lhour[i].Left   = BoxPitch * i;
		lhour[i].Top    = UnitHeight * 2;
		lhour[i].Width  = BoxPitch;
		lhour[i].Height = UnitHeight;
		plTable.Controls.Add(lhour[i]);
	}
	/// <summary>
	/// Recomputes column width and row height from the stored table width and RectHeight, then
	/// resizes the window and relays out the header labels and bars. It reuses the lmonth labels
	/// that SetDaylbl built, one per month crossed.
	/// </summary>
	private void ReSizeForm() {
		if(!FormInit) return;
		BoxPitch = pr.TableWidth / Days;
		if(BoxPitch < 1) BoxPitch = 1;
		if(Days == 1) {
			// In the hourly view 50 px are added before rounding to a multiple of 144, e.g. 700 +
			// 50 = 750 gives 750/24 = 31, 31/6 = 5, 5*144 = 720.
			BoxPitch += 50;
			BoxPitch = BoxPitch / 24 / MinStep;
			BoxPitch = BoxPitch * 24 * MinStep;
		}
		while(plTitle.Width + BoxPitch * Days + WidthMargin < FormMinWidth) {
			BoxPitch++;
		}
		RectWidth = plTitle.Width + BoxPitch * Days + WidthMargin;

		int UnitLines = pr.lblLines + pr.arParameter.Length ;
		// Rows are sized to fill the height and the height is trimmed to whole rows, e.g. (200 -
		// 48) / 7 = 21 gives RectHeight 48 + 147 = 195.
		UnitHeight = (RectHeight - HeightMargin) / UnitLines;
		RectHeight = HeightMargin + UnitHeight * UnitLines;
		pr.UnitHeight = UnitHeight;
		SetWindowBounds();

		TempBaseWidth = plBase.Width;
		pr.TableWidth = plTable.Width;

		DateTime dt = pr.StartDay;
		int m1=dt.Month;
		int m2=0;
		lmonth[m2].Left=0;
		int cellw = 1;
		for(int i=0; i<lday.Length; i++ ) {
			if(dt.Month != m1) {
				cellw = 1;
				m1 = dt.Month;
				m2++;
				lmonth[m2].Left = BoxPitch * i;
			}
			lmonth[m2].Width  = BoxPitch * cellw;
			lmonth[m2].Height = lday[i].Height = UnitHeight;
			lday[i].Top   = UnitHeight ;
			lday[i].Left  = BoxPitch * i ;
			lday[i].Width = BoxPitch ;
			int fp = 9;
			if(BoxPitch < 21) fp=8;
			System.Drawing.Font tf = new System.Drawing.Font("MS UI Gothic",fp);
			lday[i].Font   = tf;
			cellw++;
			dt = dt.AddDays(1);
		}
		if(pr.lblLines==3) {
			// The pitch is divided twice, first per hour for the hour labels and then per sub-step
			// for the bars, e.g. 720/24 = 30 and 30/6 = 5.
			BoxPitch /= 24;
			for(int i=0 ; i<24 ; i++) {
				lhour[i].Top   = UnitHeight * 2;
				lhour[i].Height = UnitHeight;
				lhour[i].Left  = BoxPitch * i ;
				lhour[i].Width = BoxPitch ;
				int fp = 9;
				if(BoxPitch < 21) fp=8;
				System.Drawing.Font tf = new System.Drawing.Font("MS UI Gothic",fp);
				lhour[i].Font   = tf;
			}
			BoxPitch /= MinStep;
		}

		tbMemo.Height = UnitHeight * pr.lblLines - 1;



		SetSpanlbl();
		ReSizeUnitBox();
		DrawRag = 0;
	}
	/// <summary>
	/// Draws a yellow frame and red circle on today's day label, sized to the smaller of column and
	/// row but at least 5 px. The comparison needs StartDay without a time part.
	/// </summary>
	private void TodayCircle() {
		if(pr.lblLines == 3) return;
		DateTime dt = pr.StartDay;
		int siz = UnitHeight;
		for(int i=0 ; i < lday.Length ; i++) {
			if(dt == System.DateTime.Today) {
				if(BoxPitch < UnitHeight) siz = BoxPitch;
				if(siz < 5) siz = 5;
				Graphics g    = lday[i].CreateGraphics();
				Pen      p    = new Pen(System.Drawing.Color.Yellow, 3);
				g.DrawRectangle(p,1,1,BoxPitch - 5 , UnitHeight - 5);
				Pen      p2   = new Pen(System.Drawing.Color.Red,2);
				g.DrawEllipse(p2, (BoxPitch - siz)/2 + 1 , (UnitHeight - siz)/2 + 1 , siz - 4 , siz - 4);
				g.Dispose();
				p.Dispose();
				p2.Dispose();
			}
			dt = dt.AddDays(1);
		}
	}
	/// <summary>
	/// Lays out every row from the model and refreshes its tooltip. Depending on the settings the
	/// tooltip is the sub-schedule memo, trimmed of trailing full-width spaces and line breaks, or
	/// the row text.
	/// </summary>
	private void ReSizeUnitBox() {
		int left;
		int i = UnitBox.Length ;
		if(pr.arParameter.Length < UnitBox.Length)
			i = pr.arParameter.Length;
		for (int j=0	; j < i ; j++) {
			left = (int)(pr.arParameter[j].StartDay - pr.StartDay).TotalDays;
			UnitBox[j].Left   = left * BoxPitch ;
			UnitBox[j].Top    = UnitHeight *
								(pr.arParameter[j].Order + pr.lblLines) + 1;
			TitleBox[j].Top   = UnitHeight *
								(pr.arParameter[j].Order + pr.lblLines) ;
			lblDevide[j].Top  = UnitHeight *
								(pr.arParameter[j].Order + pr.lblLines) - 1;
			left = (pr.arParameter[j].EndDay - pr.arParameter[j].StartDay).Days + 1;
			UnitBox[j].Width  = left * BoxPitch ;
			UnitBox[j].Height = UnitHeight - 1;
			TitleBox[j].Height= UnitHeight;
			TitleBox[j].Width = plTitle.Width ;
			if(pr.arParameter[j].Line) lblDevide[j].Width = plTitle.Width;
			else                       lblDevide[j].Width = 0;
			if(sp.rbMemo) {
				string s="";
				char[] me = {'　','\r','\n'};
				if(pr.arParameter[j].arParameter != null) {
					s = pr.arParameter[j].Memo ;
					s = s.TrimEnd(me);
					tp.SetToolTip(this.UnitBox[j],s);
				}
			}
			else if(sp.rbTitle) {
				tp.SetToolTip(this.UnitBox[j],pr.arParameter[j].Text );
			}
		}
	}
	// ポップアップカレンダー関連処理
	private void ShowCalendar(string d) {
		// Builds a panel holding a prompt label, a cancel button and a calendar, then asks for
		// confirmation. Only after confirmation is the panel added to the MDI parent's controls,
		// so it can extend outside this form.
		pl = new Panel();
		pl.Left = base.Left + RectWidth - 170;
		pl.Top  = base.Top  + 45;
		pl.Width = 170;
		pl.Height = 186;
		pl.BackColor = Color.Gainsboro;
		base.Controls.Add(pl);

		Label lb = new Label();
		lb.Left   = 4;
		lb.Top    = 8;
		lb.Width  = 92;
		lb.Height = 23;
		pl.Controls.Add(lb);

		Button bn = new Button();
		bn.Left   = 92;
		bn.Top    = 8;
		bn.Text   = "キャンセル";
		bn.Click+=new System.EventHandler(this.bn_Click);
		pl.Controls.Add(bn);

		Mc = new MonthCalendar();
		Mc.ShowToday=false;
		Mc.Left = 2;
		Mc.Top  = 36;
		Mc.DateSelected+=new DateRangeEventHandler(this.Mc_DateSelected);
		pl.Controls.Add(Mc);

		string tm = "工程の";
		McMode = d;
		if(McMode=="startday") { Mc.SetDate(pr.StartDay);tm+="開始日"; }
		else if(McMode=="endday") { Mc.SetDate(pr.EndDay);tm+="終了日"; }

		if(MessageBox.Show(tm + "を変更しますか？","確認"
			,MessageBoxButtons.OKCancel) == DialogResult.Cancel) {
			pl.Dispose();
			SetLabelStyleFlat();
			return;
		}
		lb.Text = tm + "をクリックして下さい。";
		this.fmSchedule.Controls.Add(pl);
		SetLabelStyleFlat();
	}
	private void bn_Click(object sender, System.EventArgs e) {
		// Cancel only hides the panel; it is disposed when another date is picked through the
		// calendar.
		pl.Visible = false;
	}
	private void Mc_DateSelected(object sender,	System.Windows.Forms.DateRangeEventArgs e) {
		pl.Dispose();
		ShiftDate(Mc.SelectionStart.Date,Mc.SelectionEnd.Date);
	}
	/// <summary>
	/// Applies a new start or end date from the calendar or an import. Ranges over 370 days,
	/// unchanged dates and inverted dates are ignored. Narrowing the range first lists rows that
	/// would be clipped and rows that would fall outside and be deleted, and asks about each group.
	/// Then holidays, labels and boxes are rebuilt and a resize is queued.
	/// </summary>
	private void ShiftDate(DateTime msd,DateTime med) {
		DateTime sd = pr.StartDay;
		DateTime ed = pr.EndDay;
		TimeSpan span = new TimeSpan(0);
		if(McMode == "startday") span = pr.EndDay - msd;
		else if(McMode == "endday") span = (med - pr.StartDay);
		if(370 < span.Days ) {
			MessageBox.Show("12ヶ月以上の期間は設定できません。","確認",MessageBoxButtons.OK);
			return;
		}
		if((McMode=="startday" && msd == sd ) || (McMode=="startday" &&  ed <= msd  )
			|| (McMode=="endday" && med == ed ) || (McMode=="endday" && med <= sd))
			return;
		if(McMode == "startday") {
			if(sd < msd) {
				if(ConfirmGoOn("start",SearchIncludeUnit("start","",pr,msd),msd.ToShortDateString()) == "cancel") return;
				if(ConfirmGoOn("end",SearchIncludeUnit("end","",pr,msd),msd.ToShortDateString()) == "cancel") return;
				if(!CompulsiveChangeStartDay(pr,msd)) return;
			}
			pr.StartDay = msd;
		}
		else if(McMode == "endday") {
			if(med < ed) {
				// For the end date the search modes are paired the other way round, so straddling
				// rows get the clipping prompt and rows starting after the new end get the
				// deletion prompt.
				if(ConfirmGoOn("start",SearchIncludeUnit("end","",pr,med),med.ToShortDateString()) == "cancel") return;
				if(ConfirmGoOn("end",SearchIncludeUnit("start","",pr,med),med.ToShortDateString()) == "cancel") return;
				if(!CompulsiveChangeEndDay(pr,med)) return;
			}
			pr.EndDay  = med;
		}
		// Also recomputes Days, which SetDaylbl uses next.
		ChangeHoliday(sd,ed);
		foreach (Label lb in lmonth) if(lb != null)lb.Dispose();
		foreach (Label lb in lday  ) lb.Dispose();
		DrawRag = 0;
		SetDaylbl();
		SetSpanlbl();
		CreateBoxes();
		MouseMode="stretch";
		tm_rag.Start();
	}
	/// <summary>
	/// Recurses into daily sub-schedules and collects the matching rows, each prefixed with its
	/// parent path joined by ＜. Rows without text are named by their 1-based index.
	/// </summary>
	private string SearchIncludeUnit(string s , string g , Parameter prm , DateTime dt) {
		if(prm.arParameter == null) return "";
		string st = "";
		for(int i=0 ; i < prm.arParameter.Length ; i++) {
			if(prm.arParameter[i].arParameter != null
				&& prm.arParameter[i].lblLines != 3) {
				st += SearchIncludeUnit(s,g + prm.arParameter[i].Text + "＜",prm.arParameter[i],dt);
			}
			if((McMode == "startday" && s == "start" && prm.arParameter[i].StartDay < dt && dt <= prm.arParameter[i].EndDay)
				|| (McMode == "startday" && s == "end" && prm.arParameter[i].EndDay < dt)
				|| (McMode == "endday" && s == "end" && dt < prm.arParameter[i].EndDay && prm.arParameter[i].StartDay <= dt)
				|| (McMode == "endday" && s == "start" && dt < prm.arParameter[i].StartDay)) {
				if(prm.arParameter[i].Text != "") st += g + prm.arParameter[i].Text + "\n\r";
				else    st += g + (i + 1).ToString() + "行目\n\r";
			}
		}
		return st;
	}
	private string ConfirmGoOn(string smode,string m,string dt) {
		// With nothing listed there is no prompt and the result is "ok".
		if(m != "") {
			string cs ="";
			if   (McMode == "startday" && smode == "start") cs = "の工程開始日は " + dt + " 以前となっています。\r\n開始日を " + dt + " まで繰り下げますか？";
			else if(McMode == "startday" && smode == "end") cs = "の工程は " + dt + " 以前に終了しています。\r\nこの工程を削除しますか？";
			else if(McMode == "endday"   && smode == "start") cs = "の工程終了日は " + dt + " 以後となっています。\r\n終了日を " + dt + " まで繰り上げますか？";
			else if(McMode == "endday"   && smode == "end") cs = "の工程は " + dt + " 以後に開始します。\r\nこの工程を削除しますか？";
			if(MessageBox.Show(m + "\r\n" + cs,"確認",MessageBoxButtons.OKCancel) == DialogResult.Cancel) return "cancel";
		}
		return "ok";
	}
	/// <summary>
	/// Keeps the existing flags aligned by date. New days get the weekday default: Saturday 1,
	/// Sunday 2, otherwise 0. For example, moving the start 3 days earlier fills 3 defaults and
	/// copies the old flags from index 3.
	/// </summary>
	private void ChangeHoliday(DateTime sd , DateTime ed) {
		int[] OldHoliday = new int[pr.Holiday.Length];
		Array.Copy(pr.Holiday,OldHoliday,pr.Holiday.Length);
		Days = (pr.EndDay - pr.StartDay).Days + 1;
		pr.Holiday = new int[Days];
		int span;
		if(McMode =="startday") {
			span = (pr.StartDay - sd).Days;
			if(span < 0) {
				span *= -1;
				DateTime start = pr.StartDay;
				for(int i=0 ; i < span ; i++) {
					if(start.DayOfWeek.ToString() == "Saturday")       pr.Holiday[i]=1;
					else if(start.DayOfWeek.ToString() == "Sunday")    pr.Holiday[i]=2;
					else                                               pr.Holiday[i]=0;
					start= start.AddDays(1);
				}
				Array.Copy(OldHoliday,0,pr.Holiday,span,OldHoliday.Length);
			}
			else {
				Array.Copy(OldHoliday,span,pr.Holiday,0,OldHoliday.Length - span);
			}
		}
		if(McMode =="endday") {
			if(pr.EndDay < ed) {
				Array.Copy(OldHoliday,0,pr.Holiday,0,pr.Holiday.Length);
			}
			else if(ed < pr.EndDay ) {
				Array.Copy(OldHoliday,0,pr.Holiday,0,OldHoliday.Length);
				for(int i = OldHoliday.Length ; i < pr.Holiday.Length ; i++) {
					ed = ed.AddDays(1);
					if(ed.DayOfWeek.ToString() == "Saturday")       pr.Holiday[i]=1;
					else if(ed.DayOfWeek.ToString() == "Sunday")    pr.Holiday[i]=2;
					else                                            pr.Holiday[i]=0;
				}
			}
		}
	}
	/// <summary>
	/// Recursively deletes rows ending before day and clips rows starting before it. After a
	/// deletion j stays put, because the next row has moved into slot j. Only top-level deletions
	/// shrink the window, and a nested level that becomes empty is set to null. Returns false when
	/// prm has no rows or the top level would lose its last row.
	/// </summary>
	private bool CompulsiveChangeStartDay(Parameter prm , DateTime day) {
		if(prm.arParameter == null) return false;
		int i = prm.arParameter.Length;
		int j = 0;
		while(j < i) {
			if(prm.arParameter[j].lblLines != 3) CompulsiveChangeStartDay(prm.arParameter[j],day);
			if(prm.arParameter[j].EndDay < day) {
				if(pr == prm && pr.arParameter.Length == 1) {
					MessageBox.Show("最後の工程は削除できません。","確認",MessageBoxButtons.OK);
					return false;
				}
				DeleteArParameter(prm,j);
				if(pr == prm) RectHeight -= UnitHeight;
				SetWindowBounds();
				i--;
				if(i == 0) {
					prm.arParameter = null;
					return true;
				}
			}
			else if(j < i && prm.arParameter[j].StartDay < day) {
				prm.arParameter[j].StartDay = day;
				CopyHoliday(pr,prm.arParameter[j]);
				j++;
			}
			else j++ ;
		}
		return true;
	}
	/// <summary>
	/// Mirror of CompulsiveChangeStartDay for a new end date: deletes rows starting after day and
	/// clips rows ending after it.
	/// </summary>
	private bool CompulsiveChangeEndDay(Parameter prm , DateTime day) {
		if(prm.arParameter == null) return false;
		int i = prm.arParameter.Length;
		int j = 0;
		while(j < i) {
			if(prm.arParameter[j].lblLines < 3) CompulsiveChangeEndDay(prm.arParameter[j],day);
			if(day < prm.arParameter[j].StartDay)  {
				if(pr == prm && pr.arParameter.Length == 1) {
					MessageBox.Show("最後の工程は削除できません。","確認",MessageBoxButtons.OK);
					return false;
				}
				DeleteArParameter(prm,j);
				if(pr == prm) RectHeight -= UnitHeight;
				SetWindowBounds();
				i--;
				if(i == 0) {
					prm.arParameter = null;
					return true;
				}
			}
			else if(j < i && day < prm.arParameter[j].EndDay) {
				prm.arParameter[j].EndDay = day;
				CopyHoliday(pr,prm.arParameter[j]);
				j++;
			}
			else j++ ;
		}
		return true;
	}
	private void smI9_Popup(object sender, System.EventArgs e) {
		smI9_0.Checked   = false;
		smI9_1.Checked   = false;
		smI9_2.Checked   = false;
		smI9_3.Checked   = false;
		smI9_4.Checked   = false;
		smI9_5.Checked   = false;
		// Ticks the item whose width matches the row, clearing the others first.
		if(pr.arParameter[cf].cWidth == 0)smI9_0.Checked   = true;
		if(pr.arParameter[cf].cWidth == 1)smI9_1.Checked   = true;
		if(pr.arParameter[cf].cWidth == 2)smI9_2.Checked   = true;
		if(pr.arParameter[cf].cWidth == 3)smI9_3.Checked   = true;
		if(pr.arParameter[cf].cWidth == 4)smI9_4.Checked   = true;
		if(pr.arParameter[cf].cWidth == 5)smI9_5.Checked   = true;
	}
	//工程追加メニューのクリック処理
	private void menuItem1_Click(object sender, System.EventArgs e) {
		// Writes a preset name from the settings into the title box that opened contextMenu2;
		// TitleBox_TextChanged stores it in the model.
		TitleBox[cf].Text = menuItem1.Text;
	}
	private void menuItem2_Click(object sender, System.EventArgs e) {
		TitleBox[cf].Text = menuItem2.Text;
	}
	private void menuItem3_Click(object sender, System.EventArgs e) {
		TitleBox[cf].Text = menuItem3.Text;
	}
	private void menuItem4_Click(object sender, System.EventArgs e) {
		TitleBox[cf].Text = menuItem4.Text;
	}
	private void menuItem5_Click(object sender, System.EventArgs e) {
		TitleBox[cf].Text = menuItem5.Text;
	}
	private void menuItem6_Click(object sender, System.EventArgs e) {
		TitleBox[cf].Text = menuItem6.Text;
	}
	private void tbMemo_MouseDown(object sender, System.Windows.Forms.MouseEventArgs e) {
		Edit = true;
	}
	private void lblBar_Click(object sender, System.EventArgs e)
	{
		PaintBar();
	}

	private void lblBar_MouseEnter(object sender, System.EventArgs e)
	{
		PaintBar();
	}
	private void lblBar_Leave(object sender, System.EventArgs e)
	{
		// The bar turns grey when focus goes to any text box and back to pr.bColor when hovered or
		// clicked; PaintBar also takes the focus.
		lblBar.BackColor = lbl_to.BackColor = Color.Gainsboro;
	}
	private void tb_Enter(object sender, System.EventArgs e)
	{
		lblBar.BackColor = lbl_to.BackColor = Color.Gainsboro;
	}
	private void PaintBar()
	{
		lblBar.BackColor = lbl_to.BackColor = pr.bColor;
		lblBar.Focus();
	}
	private void lblWiden_MouseDown(object sender, System.Windows.Forms.MouseEventArgs e)
	{
		SetLabelStyleDepress((Label)sender);
		// The step is the larger of WidenPitch and the day span, e.g. 50 and a 90-day range give
		// 89 px. Widening stops at MaximumSize.Width.
		int pitch = WidenPitch;
		TimeSpan term = pr.EndDay.Subtract(pr.StartDay);
		if(pitch < term.Days) pitch = term.Days;
		if(RectWidth + pitch <= this.MaximumSize.Width) {
			RectWidth += pitch;
		}
		else lblWiden.Enabled = false;
		SetWindowBounds();
		pr.TableWidth = plTable.Width;
		lblNarrow.Enabled = true;
		PaintBar();
		SetLabelStyleFlat();
		ReSizeForm();
	}

	private void lblNarrow_MouseDown(object sender, System.Windows.Forms.MouseEventArgs e)
	{
		SetLabelStyleDepress((Label)sender);
		int pitch = WidenPitch;
		TimeSpan term = pr.EndDay.Subtract(pr.StartDay);
		if(pitch < term.Days) pitch = term.Days;
		// Narrowing stops at FormMinWidth, where the button is disabled.
		if(FormMinWidth <= RectWidth - pitch) {
			RectWidth -= pitch;
		}
		else {
			RectWidth = FormMinWidth;
			lblNarrow.Enabled = false;
		}
		SetWindowBounds();
		pr.TableWidth = plTable.Width;
		lblWiden.Enabled = true;
		PaintBar();
		SetLabelStyleFlat();
		ReSizeForm();
	}
	private void SetWindowBounds() {
		MoveWindow(base.Handle,base.Left,base.Top,RectWidth,RectHeight,true);
		base.UpdateBounds();
	}
	private void tm_MoveWindow_Tick(object sender, System.EventArgs e)
	{
		tm_MoveWindow.Stop();
		// The first tick after construction applies the bounds and enables drawing.
		SetWindowBounds();
		FormInit = true;
		PaintBar();
	}
	private void fmKotei_EnabledChanged(object sender, System.EventArgs e)
	{
		// Runs whenever Enabled changes, for example when a closing sub-schedule re-enables this
		// form.
		lblBar.Focus();
	}
}
}
