/*
 * Hosts one schedule child window at a time inside an MDI container, and keeps window and display
 * settings in a settings file next to the executable. The constructor loads that file, or creates
 * or converts it, and sets the window bounds from it. A schedule reaches ShowKotei from the
 * command-line path, from the open dialog, or from a date range dragged on a MonthCalendar; each
 * route fills pr. sp is reread from the settings file at several points, and Dispose writes the
 * window bounds back to it. Copy and print run on the next timer tick rather than inside the menu
 * click handler.
 */
using System;
using System.Drawing;
using System.ComponentModel;
using System.Windows.Forms;
using Microsoft.VisualBasic;
using System.IO;
namespace Schedule
{
	/// <summary>
	/// Form1 の概要の説明です。
	/// </summary>
	public class fmSchedule : System.Windows.Forms.Form
	{
		/// <summary>
		/// The current schedule's data, either read from a .sdl file or built in Mc_DateSelected;
		/// it is passed to fmKotei and fmSystem.
		/// </summary>
		private Parameter pr;
		private SystemPrm8 sp = new SystemPrm8();
		private System.Windows.Forms.MonthCalendar Mc;
		private string FileDirectory="";
		/// <summary>
		/// Set to true at the end of the constructor, before any file is shown; ShowFileTable
		/// zeroes pr.cWidth while it is false.
		/// </summary>
		private bool PassWordRight=false;
		/// <summary>
		/// Used when a single day is selected: the first child span then runs MinStep days, from
		/// start to start+5.
		/// </summary>
		private int MinStep=6;
		private System.Windows.Forms.MainMenu mainMenu1;
		private System.Windows.Forms.MenuItem menuItem1;
		private System.Windows.Forms.MenuItem mI0_2_OpenFile;
		private System.Windows.Forms.SaveFileDialog saveFileDialog1;
		private System.Windows.Forms.OpenFileDialog openFileDialog1;
		private System.Windows.Forms.MenuItem mI0_4_PreView;
		private System.Windows.Forms.Panel pl_McComment;
		private System.Windows.Forms.Label lbl_McSelect;
		private System.Windows.Forms.MenuItem mI2_Tool;
		private System.Windows.Forms.NumericUpDown numericUpDown1;
		private System.Windows.Forms.MenuItem mI3_Manual;
		private System.Windows.Forms.Label lbl_TimeSpan;
		private System.Windows.Forms.MenuItem mI0_1_NewFile;
		private System.Windows.Forms.MenuItem mI0_5_Quit;
		private System.Windows.Forms.MenuItem mI0_6_Copy;
		private System.Windows.Forms.Timer tm_Copy;
		private System.Windows.Forms.Timer tm_Print;
		/// <summary>
		/// 必要なデザイナ変数です。
		/// </summary>
		private System.ComponentModel.Container components = null;

		public fmSchedule(string s)
		{
			//
			// Windows フォーム デザイナ サポートに必要です。
			//
			FileDirectory=s;
			InitializeComponent();
			// With no settings file, defaults are written so the Read calls elsewhere find one.
			if(!File.Exists(Application.StartupPath+@"\SystemPr"))SetSystemParameter();
			else
			{
				c_Bfs bf1 = new c_Bfs(Application.StartupPath+@"\SystemPr");
				// Reading Name[5] throws if the stored array has fewer than six entries, which
				// sends the file to the delete-and-recreate branch.
				try{sp=(SystemPrm8)bf1.Read();bf1.Dispose();string s1=sp.Name[5];}
				catch(Exception e1)
				{
					// A cast failure means the file holds the older SystemPrm type, so it is
					// reread as SystemPrm, converted and rewritten in place.
					if(e1 is InvalidCastException)
					{
						SystemPrm spTemp;
						c_Bfs bf2 = new c_Bfs(Application.StartupPath+@"\SystemPr");
						spTemp=(SystemPrm)bf2.Read();bf2.Dispose();
						ConvertSystemPr(ref sp, spTemp);
						c_Bfs bf3 = new c_Bfs(Application.StartupPath+@"\SystemPr");
						bf3.Write(sp);bf3.Dispose();
					}
					else{File.Delete(Application.StartupPath+@"\SystemPr");bf1.Dispose();SetSystemParameter();}
				}
			}
			this.Left=sp.fmLeft;
			this.Top=sp.fmTop;
			this.Width=sp.fmWidth;
			this.Height=sp.fmHeight-19;
			PassWordRight=true;
			if(FileDirectory!="")ShowFileTable();
		}
		/// <summary>
		/// Copies the fields both types share and gives the newer fields the same defaults as
		/// SetSystemParameter. It widens Name from five entries to six, with an empty sixth, and
		/// expects o.Name to have at least five.
		/// </summary>
		private void ConvertSystemPr(ref SystemPrm8 s, SystemPrm o)
		{
			s.OnlyOne = o.OnlyOne;
			s.ScrollPitch = 150;
			s.WidenPitch = 150;
			s.fmLeft = o.fmLeft;
			s.fmTop = o.fmTop;
			s.fmWidth = o.fmWidth;
			s.fmHeight = o.fmHeight;
			s.rbTitle = false;
			s.rbMemo = true;
			s.TitleWidth = o.TitleWidth;
			s.TableWidth = o.TableWidth;
			s.UnitHeight = o.UnitHeight;
			s.BackColor = o.BackColor;
			s.ForeColor = o.ForeColor;
			s.ChildColor = o.ChildColor;
			s.ChildWidth = o.ChildWidth;
			s.Font = o.Font;
			s.FileDirectory = o.FileDirectory;
			s.PassWord = o.PassWord;
			s.PassWordB = o.PassWordB;
			s.Version = o.Version;
			string[] t = new string[6];
			for(int i=0; i<5; i++)t[i]=o.Name[i];
			t[5]="";
			s.Name = t;
			s.InportFileDirectory = "";
			s.InportState = false;
		}

		/// <summary>
		/// Fills sp with defaults and writes it out at once.
		/// </summary>
		private void SetSystemParameter()
		{
			sp.OnlyOne = false;
			sp.ScrollPitch = 150;
			sp.WidenPitch = 150;
			sp.rbTitle = false;
			sp.rbMemo = true;
			sp.fmLeft = 100;
			sp.fmTop = 100;
			sp.fmWidth = 800;
			sp.fmHeight = 400;
			sp.TitleWidth = 100;
			sp.TableWidth = 600;
			sp.UnitHeight = 20;
			sp.ForeColor = System.Drawing.Color.Black;
			sp.BackColor = System.Drawing.Color.PaleTurquoise;
			sp.ChildColor = System.Drawing.Color.Red;
			sp.ChildWidth = 3;
			sp.Font = new Font("MS UI Gothic",9);
			sp.FileDirectory = "";
			sp.Name = new string[6];
			sp.Name[0] = "調査";
			sp.Name[1] = "企画";
			sp.Name[2] = "設計";
			sp.Name[3] = "製作";
			sp.Name[4] = "納入";
			sp.Name[5] = "検収";
			// PassWord and PassWordB both receive the same generated value.
			sp.PassWord = sp.PassWordB = CreatePassWord();
			sp.InportFileDirectory = "";
			sp.InportState = false;
			c_Bfs bf = new c_Bfs(Application.StartupPath + @"\SystemPr");
			bf.Write(sp);
			bf.Dispose();
		}
		private string CreatePassWord()
		{
			DirectoryInfo dir = new DirectoryInfo(Application.StartupPath);
			Key key = new Key("Schedule");
			return key.CreatePassWord(2);
		}

		/// <summary>
		/// 使用されているリソースに後処理を実行します。
		/// </summary>
		protected override void Dispose( bool disposing )
		{
			// Child windows are disposed first. SaveParameter rereads the file and changes only
			// the bounds, so settings saved by other forms are kept.
			ChildrenClose();
			if( disposing )
			{
				SaveParameter();
				if (components != null) 
				{
					components.Dispose();
				}
			}
			base.Dispose( disposing );
		}

		#region Windows フォーム デザイナで生成されたコード 
		/// <summary>
		/// デザイナ サポートに必要なメソッドです。このメソッドの内容を
		/// コード エディタで変更しないでください。
		/// </summary>
		private void InitializeComponent()
		{
			this.components = new System.ComponentModel.Container();
			System.Resources.ResourceManager resources = new System.Resources.ResourceManager(typeof(fmSchedule));
			this.mainMenu1 = new System.Windows.Forms.MainMenu();
			this.menuItem1 = new System.Windows.Forms.MenuItem();
			this.mI0_1_NewFile = new System.Windows.Forms.MenuItem();
			this.mI0_2_OpenFile = new System.Windows.Forms.MenuItem();
			this.mI0_6_Copy = new System.Windows.Forms.MenuItem();
			this.mI0_4_PreView = new System.Windows.Forms.MenuItem();
			this.mI0_5_Quit = new System.Windows.Forms.MenuItem();
			this.mI2_Tool = new System.Windows.Forms.MenuItem();
			this.mI3_Manual = new System.Windows.Forms.MenuItem();
			this.saveFileDialog1 = new System.Windows.Forms.SaveFileDialog();
			this.openFileDialog1 = new System.Windows.Forms.OpenFileDialog();
			this.pl_McComment = new System.Windows.Forms.Panel();
			this.lbl_TimeSpan = new System.Windows.Forms.Label();
			this.numericUpDown1 = new System.Windows.Forms.NumericUpDown();
			this.lbl_McSelect = new System.Windows.Forms.Label();
			this.tm_Copy = new System.Windows.Forms.Timer(this.components);
			this.tm_Print = new System.Windows.Forms.Timer(this.components);
			this.pl_McComment.SuspendLayout();
			((System.ComponentModel.ISupportInitialize)(this.numericUpDown1)).BeginInit();
			this.SuspendLayout();
			// 
			// mainMenu1
			// 
			this.mainMenu1.MenuItems.AddRange(new System.Windows.Forms.MenuItem[] {
																					  this.menuItem1,
																					  this.mI2_Tool,
																					  this.mI3_Manual});
			// 
			// menuItem1
			// 
			this.menuItem1.Index = 0;
			this.menuItem1.MenuItems.AddRange(new System.Windows.Forms.MenuItem[] {
																					  this.mI0_1_NewFile,
																					  this.mI0_2_OpenFile,
																					  this.mI0_6_Copy,
																					  this.mI0_4_PreView,
																					  this.mI0_5_Quit});
			this.menuItem1.Text = " ファイル ";
			// 
			// mI0_1_NewFile
			// 
			this.mI0_1_NewFile.Index = 0;
			this.mI0_1_NewFile.Text = "新規作成";
			this.mI0_1_NewFile.Click += new System.EventHandler(this.mI0_1_NewFile_Click);
			// 
			// mI0_2_OpenFile
			// 
			this.mI0_2_OpenFile.Index = 1;
			this.mI0_2_OpenFile.Text = "開く";
			this.mI0_2_OpenFile.Click += new System.EventHandler(this.mI0_2_OpenFile_Click);
			// 
			// mI0_6_Copy
			// 
			this.mI0_6_Copy.Index = 2;
			this.mI0_6_Copy.Text = "画像コピー";
			this.mI0_6_Copy.Click += new System.EventHandler(this.mI0_6_Copy_Click);
			// 
			// mI0_4_PreView
			// 
			this.mI0_4_PreView.Index = 3;
			this.mI0_4_PreView.Text = "印刷";
			this.mI0_4_PreView.Click += new System.EventHandler(this.mI0_4_PreView_Click);
			// 
			// mI0_5_Quit
			// 
			this.mI0_5_Quit.Index = 4;
			this.mI0_5_Quit.Text = "終了";
			this.mI0_5_Quit.Click += new System.EventHandler(this.mI0_5_Quit_Click);
			// 
			// mI2_Tool
			// 
			this.mI2_Tool.Index = 1;
			this.mI2_Tool.Text = "設定";
			this.mI2_Tool.Click += new System.EventHandler(this.mI2_SetUp_Click);
			// 
			// mI3_Manual
			// 
			this.mI3_Manual.Index = 2;
			this.mI3_Manual.Text = "取扱説明";
			this.mI3_Manual.Click += new System.EventHandler(this.mI3_Manual_Click);
			// 
			// pl_McComment
			// 
			this.pl_McComment.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
			this.pl_McComment.Controls.Add(this.lbl_TimeSpan);
			this.pl_McComment.Controls.Add(this.numericUpDown1);
			this.pl_McComment.Controls.Add(this.lbl_McSelect);
			this.pl_McComment.Location = new System.Drawing.Point(10, 10);
			this.pl_McComment.Name = "pl_McComment";
			this.pl_McComment.Size = new System.Drawing.Size(334, 52);
			this.pl_McComment.TabIndex = 3;
			this.pl_McComment.Visible = false;
			// 
			// lbl_TimeSpan
			// 
			this.lbl_TimeSpan.BackColor = System.Drawing.Color.WhiteSmoke;
			this.lbl_TimeSpan.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D;
			this.lbl_TimeSpan.Font = new System.Drawing.Font("ＭＳ ゴシック", 9.75F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((System.Byte)(128)));
			this.lbl_TimeSpan.Location = new System.Drawing.Point(4, 4);
			this.lbl_TimeSpan.Name = "lbl_TimeSpan";
			this.lbl_TimeSpan.Size = new System.Drawing.Size(324, 16);
			this.lbl_TimeSpan.TabIndex = 6;
			this.lbl_TimeSpan.Text = "工程表の新規作成";
			// 
			// numericUpDown1
			// 
			this.numericUpDown1.Font = new System.Drawing.Font("MS UI Gothic", 11.25F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((System.Byte)(128)));
			this.numericUpDown1.Location = new System.Drawing.Point(292, 24);
			this.numericUpDown1.Maximum = new System.Decimal(new int[] {
																		   9,
																		   0,
																		   0,
																		   0});
			this.numericUpDown1.Name = "numericUpDown1";
			this.numericUpDown1.Size = new System.Drawing.Size(36, 22);
			this.numericUpDown1.TabIndex = 5;
			this.numericUpDown1.TextAlign = System.Windows.Forms.HorizontalAlignment.Center;
			this.numericUpDown1.Value = new System.Decimal(new int[] {
																		  2,
																		  0,
																		  0,
																		  0});
			this.numericUpDown1.ValueChanged += new System.EventHandler(this.numericUpDown1_ValueChanged);
			// 
			// lbl_McSelect
			// 
			this.lbl_McSelect.Location = new System.Drawing.Point(4, 24);
			this.lbl_McSelect.Name = "lbl_McSelect";
			this.lbl_McSelect.Size = new System.Drawing.Size(288, 28);
			this.lbl_McSelect.TabIndex = 3;
			this.lbl_McSelect.Text = "開始日で左ボタンを押して、そのまま終了日までドラッグ              して、ボタンを離してください。  \u3000            (月数の変更→)";
			// 
			// tm_Copy
			// 
			this.tm_Copy.Tick += new System.EventHandler(this.tm_Copy_Tick);
			// 
			// tm_Print
			// 
			this.tm_Print.Tick += new System.EventHandler(this.tm_Print_Tick);
			// 
			// fmSchedule
			// 
			this.AutoScaleBaseSize = new System.Drawing.Size(5, 12);
			this.BackColor = System.Drawing.Color.Gainsboro;
			this.ClientSize = new System.Drawing.Size(748, 365);
			this.Controls.Add(this.pl_McComment);
			this.ForeColor = System.Drawing.SystemColors.ControlText;
			this.Icon = ((System.Drawing.Icon)(resources.GetObject("$this.Icon")));
			this.IsMdiContainer = true;
			this.Menu = this.mainMenu1;
			this.Name = "fmSchedule";
			this.StartPosition = System.Windows.Forms.FormStartPosition.Manual;
			this.Text = "Schedule";
			this.MouseWheel += new System.Windows.Forms.MouseEventHandler(this.OnMouseWheel);
			this.Activated += new System.EventHandler(this.fmSchedule_Activated);
			this.pl_McComment.ResumeLayout(false);
			((System.ComponentModel.ISupportInitialize)(this.numericUpDown1)).EndInit();
			this.ResumeLayout(false);

		}
		#endregion

		/// <summary>
		/// アプリケーションのメイン エントリ ポイントです。
		/// </summary>
		[STAThread]
		static void Main(string[] args) 
		{
			string cmd;
			// The first argument, when given, is a schedule file path that the constructor opens.
			if(args.Length==0)cmd="";
			else cmd=args[0];
			Application.Run(new fmSchedule(cmd));
		}
		private void SaveParameter()
		{
			c_Bfs bf = new c_Bfs(Application.StartupPath+@"\SystemPr");
			// This local hides the field sp, so the field is left unchanged.
			SystemPrm8 sp=(SystemPrm8)bf.Read();
			sp.fmLeft=this.Location.X;
			sp.fmTop=this.Location.Y;
			sp.fmWidth=this.Width;
			sp.fmHeight=this.Height;
			bf.Write(sp);
			bf.Dispose();
		}
		private void mI0_1_NewFile_Click(object sender, System.EventArgs e)
		{
			// Only one schedule may be open; the message shows the last path segment of
			// FileDirectory.
			if(0<this.MdiChildren.Length)
			{
				string[] s = FileDirectory.Split('\\','/');
				MessageBox.Show(s[s.Length-1]+" の工程表を編集中です。","確認",MessageBoxButtons.OK);
				return;
			}
			ChildrenClose();
			// Cancel or empty input returns "", which ends the command. The typed name becomes
			// FileDirectory as entered.
			FileDirectory = Interaction.InputBox("ファイル名を入力して下さい。","ファイル新規作成","",Left+10,Top+50);
			if(FileDirectory==""){return;}		
			lbl_TimeSpan.Text = FileDirectory+" の期間を設定して下さい。";
			Mc = new MonthCalendar();
			Mc.DateSelected += new DateRangeEventHandler(Mc_DateSelected);
			Mc.Visible=false;
			this.Controls.Add(Mc);
			lbl_McSelect.Text = "開始日で左ボタンを押して、そのまま終了日までドラッグ   して、ボタンを離してください。\u3000\u3000\u3000\u3000\u3000\u3000  (月数の変更→)";
			numericUpDown1.Value=2;
			this.pl_McComment.Left=this.pl_McComment.Top=10;
			this.pl_McComment.Visible=true;
			// A selection is limited to 270 days.
			Mc.MaxSelectionCount = 270;
			Mc.Left = 11;
			Mc.Top = 10+pl_McComment.Height;
			Mc.CalendarDimensions = new Size(2,1);
			Mc.Show();
		}
	
		private void mI0_2_OpenFile_Click(object sender, System.EventArgs e)
		{		
			if(0<this.MdiChildren.Length)
			{
				string[] s = FileDirectory.Split('\\','/');
				MessageBox.Show(s[s.Length-1]+" の工程表を編集中です。","確認",MessageBoxButtons.OK);
				return;
			}
			ChildrenClose();
			c_Bfs bf = new c_Bfs(Application.StartupPath+@"\SystemPr");
			sp=(SystemPrm8)bf.Read();bf.Dispose();
			// Preselects the last file path stored in the settings.
			if(sp.FileDirectory!=null && sp.FileDirectory!="")openFileDialog1.FileName = sp.FileDirectory;
			openFileDialog1.Filter = "schedule files (*.sdl)|*.sdl";
			if(openFileDialog1.ShowDialog()==DialogResult.Cancel || openFileDialog1.FileName=="")return;
			FileDirectory = openFileDialog1.FileName;
			ShowFileTable();
		}
		private void ShowFileTable()
		{
			string title="";
			// Keeps the last path segment up to its first dot, e.g. C:\a\plan.v2.sdl gives plan.
			string[] s = FileDirectory.Split('\\','/');title=s[s.Length-1];
			s = title.Split('.');title=s[0];
			c_Bfs bf1;            
			try{bf1 = new c_Bfs(FileDirectory);pr=(Parameter)bf1.Read();
				// The background colour is set to Cornsilk on every load, whatever the file holds.
				pr.bColor = System.Drawing.Color.Cornsilk;bf1.Dispose();
			}
			catch{MessageBox.Show(title+"のデータ読込に失敗しました。","エラー",MessageBoxButtons.OK);return;}
			if(!PassWordRight)pr.cWidth=0;
			// OnEdit in the file acts as a lock. If it is set, the user may only view, after
			// pressing OK.
			if(pr.OnEdit)//他で編集中の場合
			{
				if(MessageBox.Show(title+"のデータは他で編集中です。\r\n表示はできますが、編集結果を保存できません。","編集中",MessageBoxButtons.OKCancel)==DialogResult.Cancel)return;
			}
			else
			{
				c_Bfs bf2 = new c_Bfs(FileDirectory);
				// The lock is written to the file, then cleared in memory so pr itself does not
				// carry it.
				pr.OnEdit=true; bf2.Write(pr);bf2.Dispose();
				pr.OnEdit=false;
			}
			ShowKotei();
		}
		//for printmenu     
		private void mI0_6_Copy_Click(object sender, System.EventArgs e)
		{
			tm_Copy.Start();
		}

		private void tm_Copy_Tick(object sender, System.EventArgs e)
		{
			// Stopping first makes the timer fire only once per click.
			tm_Copy.Stop();
			ImageOutPut im = new ImageOutPut(this);
			im.SetClipboard(-5,-6,12,50);
		}

		private void mI0_4_PreView_Click(object sender, System.EventArgs e)
		{
			tm_Print.Start();
		}

		private void tm_Print_Tick(object sender, System.EventArgs e)
		{
			tm_Print.Stop();
			ImageOutPut im = new ImageOutPut(this);
			im.Preview(-5,-4,12,6);
		}
		private void mI0_5_Quit_Click(object sender, System.EventArgs e)
		{
			Dispose();			
		}
		private void mI2_SetUp_Click(object sender, System.EventArgs e)
		{
			// With no child open, fmSystem receives a null pr and an empty path.
			if(MdiChildren.Length==0){pr=null;FileDirectory="";}
			fmSystem fmS = new fmSystem(FileDirectory,pr,Left,Top);
			fmS.ShowDialog(this);
		}
		private void mI3_Manual_Click(object sender, System.EventArgs e)
		{
			fmManual fm = new fmManual(Left,Top);
			fm.Show();
		}
		private void ChildrenClose()
		{
			int num=MdiChildren.Length;
			if(num==0)return;
			// Counts down from the last child to the first, rereading MdiChildren on each pass.
			for(int i=num;i>0;i--)
			{
				MdiChildren[i-1].Dispose();
			}
		}
		private void ShowKotei()
		{
			fmKotei fm = new fmKotei(sp.OnlyOne, FileDirectory, pr, this, 10, 10, PassWordRight);
			fm.Show();
		}

		private void numericUpDown1_ValueChanged(object sender, System.EventArgs e)
		{
			// The value ranges from 0 to 9. Zero hides the panel and disposes the calendar, which
			// abandons creation. 1–2 months give a 2x1 layout, 3–4 give 2x2, 5–6 give 3x2 and 7–9
			// give 3x3.
			int num = Convert.ToInt32(numericUpDown1.Value);
			if(num==0){pl_McComment.Visible=false;Mc.Dispose();}
			if(0<num && num<3)Mc.CalendarDimensions = new Size(2,1);
			if(2<num && num<5)Mc.CalendarDimensions = new Size(2,2);
			if(4<num && num<7)Mc.CalendarDimensions = new Size(3,2);
			if(6<num && num<10)Mc.CalendarDimensions = new Size(3,3);
		}

		private void Mc_DateSelected(object sender, DateRangeEventArgs e)
		{
			pl_McComment.Visible=false;
			pr = new Parameter(0, Mc.SelectionRange.Start.Date, Mc.SelectionRange.End.Date, FileDirectory);
			pr.bColor = Color.Cornsilk;
			// The count is inclusive: Jan 1 to Jan 31 gives 31. Holiday codes are Saturday 1,
			// Sunday 2 and 0 otherwise, compared by the enum names, which do not change with
			// culture.
			int dayCount = (Mc.SelectionRange.End.Date - Mc.SelectionRange.Start.Date).Days + 1;
			DateTime dt = Mc.SelectionRange.Start.Date;
			for(int i=0; i<dayCount; i++)
			{				
				if(dt.DayOfWeek.ToString()=="Saturday")pr.Holiday[i]=1;
				else if(dt.DayOfWeek.ToString()=="Sunday")pr.Holiday[i]=2;
				else pr.Holiday[i]=0;
				dt=dt.AddDays(1);
			}
			dt = Mc.SelectionRange.Start.Date;
			// The first child span is set here. Over 20 days it ends at start+dayCount/10, e.g. 31
			// days gives start+3, a 4-day span. A single day gives a MinStep span and three label
			// lines. 2 to 20 days leave a 1-day span.
			if(20<dayCount)dt=dt.AddDays(dayCount/10);
			else if(dayCount==1){dt=dt.AddDays(MinStep-1);pr.lblLines=3;}
			pr.arParameter = new Parameter[1];
			pr.arParameter[0] = new Parameter(0, Mc.SelectionRange.Start.Date, dt, "");
			// Recounted so the child's holiday loop covers only its own span.
			dayCount = (dt - Mc.SelectionRange.Start.Date).Days + 1;
			dt = Mc.SelectionRange.Start.Date;
			for(int i=0; i<dayCount; i++)
			{				
				if(dt.DayOfWeek.ToString()=="Saturday")pr.arParameter[0].Holiday[i]=1;
				else if(dt.DayOfWeek.ToString()=="Sunday")pr.arParameter[0].Holiday[i]=2;
				else pr.arParameter[0].Holiday[i]=0;
				dt=dt.AddDays(1);
			}
			Mc.Dispose();
			ShowKotei();
		}

		private void fmSchedule_Activated(object sender, System.EventArgs e)
		{
			if(0<this.MdiChildren.Length)
			{
				c_Bfs bf = new c_Bfs(Application.StartupPath+@"\SystemPr");
				sp=(SystemPrm8)bf.Read();bf.Dispose();
				// On activation the settings are reloaded and the first child's caption is set
				// from pr.Text.
				this.MdiChildren[0].Text = this.pr.Text;
			}
		}

		private void OnMouseWheel(object sender, System.Windows.Forms.MouseEventArgs e)
		{
			if(this.MdiChildren.Length==0)return;
			// Wheel down (negative delta) shifts the last child right by ScrollPitch pixels, and
			// wheel up shifts it left.
			if(0>e.Delta)this.MdiChildren[this.MdiChildren.Length-1].Left+=sp.ScrollPitch;
			else if(0<e.Delta)this.MdiChildren[this.MdiChildren.Length-1].Left-=sp.ScrollPitch;
		}

	}
}
