/*
 * Shows a settings dialog for the SystemPrm8 values that the constructor reads from the SystemPr
 * file in the application's startup folder through c_Bfs. The constructor copies those values into
 * the controls and builds the six name boxes. The colour and font buttons change the loaded object
 * at once. Only btnOK_Click copies the other controls back and writes the whole object to the same
 * file, so closing with Cancel leaves the file as it was read.
 */
using System;
using System.Drawing;
using System.ComponentModel;
using System.Windows.Forms;
using System.IO;
namespace Schedule
{
	/// <summary>
	/// 設定画面：SystemPr（SystemPrm8）の値を変更する。
	/// OK で SystemPr へ書き戻し、キャンセルでは何も変更しない。
	/// </summary>
	public class fmSystem : System.Windows.Forms.Form
	{
		/// <summary>
		/// Holds the settings read in the constructor and is shared by every handler. Colour and
		/// font choices land here immediately, but they reach disk only when OK is pressed.
		/// </summary>
		private SystemPrm8 sp;
		/// <summary>
		/// Path given by the caller. btnInport_Click uses its directory part as the starting folder
		/// when the import box is empty.
		/// </summary>
		private string FileDirectory="";
		private System.Windows.Forms.TextBox[] tbName;
		private System.Windows.Forms.GroupBox gbView;
		private System.Windows.Forms.CheckBox chkOnlyOne;
		private System.Windows.Forms.Label lblScrollPitch;
		private System.Windows.Forms.NumericUpDown nudScrollPitch;
		private System.Windows.Forms.Label lblWidenPitch;
		private System.Windows.Forms.NumericUpDown nudWidenPitch;
		private System.Windows.Forms.Label lblTip;
		private System.Windows.Forms.RadioButton rbTitle;
		private System.Windows.Forms.RadioButton rbMemo;
		private System.Windows.Forms.GroupBox gbNew;
		private System.Windows.Forms.Label lblTitleWidth;
		private System.Windows.Forms.NumericUpDown nudTitleWidth;
		private System.Windows.Forms.Label lblTableWidth;
		private System.Windows.Forms.NumericUpDown nudTableWidth;
		private System.Windows.Forms.Label lblUnitHeight;
		private System.Windows.Forms.NumericUpDown nudUnitHeight;
		private System.Windows.Forms.Button btnBackColor;
		private System.Windows.Forms.Button btnForeColor;
		private System.Windows.Forms.Button btnChildColor;
		private System.Windows.Forms.Label lblChildWidth;
		private System.Windows.Forms.NumericUpDown nudChildWidth;
		private System.Windows.Forms.Button btnFont;
		private System.Windows.Forms.GroupBox gbName;
		private System.Windows.Forms.GroupBox gbInport;
		private System.Windows.Forms.TextBox tbInport;
		private System.Windows.Forms.Button btnInport;
		private System.Windows.Forms.Button btnOK;
		private System.Windows.Forms.Button btnCancel;
		private System.Windows.Forms.ColorDialog colorDialog1;
		private System.Windows.Forms.FontDialog fontDialog1;
		private System.Windows.Forms.FolderBrowserDialog folderBrowserDialog1;
		/// <summary>
		/// 必要なデザイナ変数です。
		/// </summary>
		private System.ComponentModel.Container components = null;

		/// <summary>
		/// InitializeComponent must run before CreateNameBoxes, because the boxes are added to
		/// gbName, which it creates. StartPosition is Manual, so the offset of 20 and 40 from the
		/// caller's left and top takes effect.
		/// </summary>
		public fmSystem(string FileDirectory, Parameter pr, int left, int top)
		{
			InitializeComponent();
			CreateNameBoxes();
			this.FileDirectory=FileDirectory;
			this.Left=left+20;
			this.Top=top+40;
			// A null pr leaves the caption unchanged.
			if(pr!=null)this.Text+=" （"+pr.Text+" を編集中）";
			c_Bfs bf = new c_Bfs(Application.StartupPath+@"\SystemPr");
			// The cast assumes the file holds a SystemPrm8, and the reader is disposed straight
			// after reading.
			sp=(SystemPrm8)bf.Read();bf.Dispose();
			chkOnlyOne.Checked = sp.OnlyOne;
			// Values are clamped through SetValue because NumericUpDown.Value throws when it is
			// set outside Minimum..Maximum. For example, a stored ScrollPitch of 0 is shown as 1.
			SetValue(nudScrollPitch, sp.ScrollPitch);
			SetValue(nudWidenPitch, sp.WidenPitch);
			rbTitle.Checked = sp.rbTitle;
			rbMemo.Checked = sp.rbMemo;
			SetValue(nudTitleWidth, sp.TitleWidth);
			SetValue(nudTableWidth, sp.TableWidth);
			SetValue(nudUnitHeight, sp.UnitHeight);
			SetValue(nudChildWidth, sp.ChildWidth);
			ShowColorAndFont();
			for(int i=0; i<tbName.Length; i++)
			{
				// If Name is null or shorter than six, the remaining boxes stay empty, and any
				// extra entries are ignored.
				if(sp.Name!=null && i<sp.Name.Length)tbName[i].Text=sp.Name[i];
			}
			tbInport.Text = sp.InportFileDirectory;
		}

		/// <summary>
		/// 使用されているリソースに後処理を実行します。
		/// </summary>
		protected override void Dispose( bool disposing )
		{
			if( disposing )
			{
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
			this.gbView = new System.Windows.Forms.GroupBox();
			this.chkOnlyOne = new System.Windows.Forms.CheckBox();
			this.lblScrollPitch = new System.Windows.Forms.Label();
			this.nudScrollPitch = new System.Windows.Forms.NumericUpDown();
			this.lblWidenPitch = new System.Windows.Forms.Label();
			this.nudWidenPitch = new System.Windows.Forms.NumericUpDown();
			this.lblTip = new System.Windows.Forms.Label();
			this.rbTitle = new System.Windows.Forms.RadioButton();
			this.rbMemo = new System.Windows.Forms.RadioButton();
			this.gbNew = new System.Windows.Forms.GroupBox();
			this.lblTitleWidth = new System.Windows.Forms.Label();
			this.nudTitleWidth = new System.Windows.Forms.NumericUpDown();
			this.lblTableWidth = new System.Windows.Forms.Label();
			this.nudTableWidth = new System.Windows.Forms.NumericUpDown();
			this.lblUnitHeight = new System.Windows.Forms.Label();
			this.nudUnitHeight = new System.Windows.Forms.NumericUpDown();
			this.btnBackColor = new System.Windows.Forms.Button();
			this.btnForeColor = new System.Windows.Forms.Button();
			this.btnChildColor = new System.Windows.Forms.Button();
			this.lblChildWidth = new System.Windows.Forms.Label();
			this.nudChildWidth = new System.Windows.Forms.NumericUpDown();
			this.btnFont = new System.Windows.Forms.Button();
			this.gbName = new System.Windows.Forms.GroupBox();
			this.gbInport = new System.Windows.Forms.GroupBox();
			this.tbInport = new System.Windows.Forms.TextBox();
			this.btnInport = new System.Windows.Forms.Button();
			this.btnOK = new System.Windows.Forms.Button();
			this.btnCancel = new System.Windows.Forms.Button();
			this.colorDialog1 = new System.Windows.Forms.ColorDialog();
			this.fontDialog1 = new System.Windows.Forms.FontDialog();
			this.folderBrowserDialog1 = new System.Windows.Forms.FolderBrowserDialog();
			this.gbView.SuspendLayout();
			this.gbNew.SuspendLayout();
			this.gbInport.SuspendLayout();
			this.SuspendLayout();
			// 
			// gbView
			// 
			this.gbView.Controls.Add(this.chkOnlyOne);
			this.gbView.Controls.Add(this.lblScrollPitch);
			this.gbView.Controls.Add(this.nudScrollPitch);
			this.gbView.Controls.Add(this.lblWidenPitch);
			this.gbView.Controls.Add(this.nudWidenPitch);
			this.gbView.Controls.Add(this.lblTip);
			this.gbView.Controls.Add(this.rbTitle);
			this.gbView.Controls.Add(this.rbMemo);
			this.gbView.Location = new System.Drawing.Point(8, 8);
			this.gbView.Name = "gbView";
			this.gbView.Size = new System.Drawing.Size(216, 132);
			this.gbView.TabIndex = 0;
			this.gbView.TabStop = false;
			this.gbView.Text = "表示・操作";
			// 
			// chkOnlyOne
			// 
			this.chkOnlyOne.Location = new System.Drawing.Point(8, 16);
			this.chkOnlyOne.Name = "chkOnlyOne";
			this.chkOnlyOne.Size = new System.Drawing.Size(200, 20);
			this.chkOnlyOne.TabIndex = 0;
			this.chkOnlyOne.Text = "子工程表を開くとき親を隠す";
			// 
			// lblScrollPitch
			// 
			this.lblScrollPitch.Location = new System.Drawing.Point(8, 42);
			this.lblScrollPitch.Name = "lblScrollPitch";
			this.lblScrollPitch.Size = new System.Drawing.Size(120, 16);
			this.lblScrollPitch.Text = "スクロールピッチ";
			// 
			// nudScrollPitch
			// 
			this.nudScrollPitch.Location = new System.Drawing.Point(136, 40);
			this.nudScrollPitch.Maximum = new System.Decimal(2000);
			this.nudScrollPitch.Minimum = new System.Decimal(1);
			this.nudScrollPitch.Name = "nudScrollPitch";
			this.nudScrollPitch.Size = new System.Drawing.Size(72, 19);
			this.nudScrollPitch.TabIndex = 1;
			// 
			// lblWidenPitch
			// 
			this.lblWidenPitch.Location = new System.Drawing.Point(8, 66);
			this.lblWidenPitch.Name = "lblWidenPitch";
			this.lblWidenPitch.Size = new System.Drawing.Size(120, 16);
			this.lblWidenPitch.Text = "拡大・縮小ピッチ";
			// 
			// nudWidenPitch
			// 
			this.nudWidenPitch.Location = new System.Drawing.Point(136, 64);
			this.nudWidenPitch.Maximum = new System.Decimal(2000);
			this.nudWidenPitch.Minimum = new System.Decimal(1);
			this.nudWidenPitch.Name = "nudWidenPitch";
			this.nudWidenPitch.Size = new System.Drawing.Size(72, 19);
			this.nudWidenPitch.TabIndex = 2;
			// 
			// lblTip
			// 
			this.lblTip.Location = new System.Drawing.Point(8, 90);
			this.lblTip.Name = "lblTip";
			this.lblTip.Size = new System.Drawing.Size(200, 16);
			this.lblTip.Text = "工程のヒントに表示する内容";
			// 
			// rbTitle
			// 
			this.rbTitle.Location = new System.Drawing.Point(16, 108);
			this.rbTitle.Name = "rbTitle";
			this.rbTitle.Size = new System.Drawing.Size(80, 18);
			this.rbTitle.TabIndex = 3;
			this.rbTitle.Text = "タイトル";
			// 
			// rbMemo
			// 
			this.rbMemo.Location = new System.Drawing.Point(104, 108);
			this.rbMemo.Name = "rbMemo";
			this.rbMemo.Size = new System.Drawing.Size(80, 18);
			this.rbMemo.TabIndex = 4;
			this.rbMemo.Text = "メモ";
			// 
			// gbNew
			// 
			this.gbNew.Controls.Add(this.lblTitleWidth);
			this.gbNew.Controls.Add(this.nudTitleWidth);
			this.gbNew.Controls.Add(this.lblTableWidth);
			this.gbNew.Controls.Add(this.nudTableWidth);
			this.gbNew.Controls.Add(this.lblUnitHeight);
			this.gbNew.Controls.Add(this.nudUnitHeight);
			this.gbNew.Controls.Add(this.btnBackColor);
			this.gbNew.Controls.Add(this.btnForeColor);
			this.gbNew.Controls.Add(this.btnChildColor);
			this.gbNew.Controls.Add(this.lblChildWidth);
			this.gbNew.Controls.Add(this.nudChildWidth);
			this.gbNew.Controls.Add(this.btnFont);
			this.gbNew.Location = new System.Drawing.Point(232, 8);
			this.gbNew.Name = "gbNew";
			this.gbNew.Size = new System.Drawing.Size(216, 236);
			this.gbNew.TabIndex = 1;
			this.gbNew.TabStop = false;
			this.gbNew.Text = "新規工程の既定値";
			// 
			// lblTitleWidth
			// 
			this.lblTitleWidth.Location = new System.Drawing.Point(8, 20);
			this.lblTitleWidth.Name = "lblTitleWidth";
			this.lblTitleWidth.Size = new System.Drawing.Size(120, 16);
			this.lblTitleWidth.Text = "タイトル欄の幅";
			// 
			// nudTitleWidth
			// 
			this.nudTitleWidth.Location = new System.Drawing.Point(136, 18);
			this.nudTitleWidth.Maximum = new System.Decimal(1000);
			this.nudTitleWidth.Name = "nudTitleWidth";
			this.nudTitleWidth.Size = new System.Drawing.Size(72, 19);
			this.nudTitleWidth.TabIndex = 0;
			// 
			// lblTableWidth
			// 
			this.lblTableWidth.Location = new System.Drawing.Point(8, 44);
			this.lblTableWidth.Name = "lblTableWidth";
			this.lblTableWidth.Size = new System.Drawing.Size(120, 16);
			this.lblTableWidth.Text = "日付欄の幅";
			// 
			// nudTableWidth
			// 
			this.nudTableWidth.Location = new System.Drawing.Point(136, 42);
			this.nudTableWidth.Maximum = new System.Decimal(5000);
			this.nudTableWidth.Minimum = new System.Decimal(100);
			this.nudTableWidth.Name = "nudTableWidth";
			this.nudTableWidth.Size = new System.Drawing.Size(72, 19);
			this.nudTableWidth.TabIndex = 1;
			// 
			// lblUnitHeight
			// 
			this.lblUnitHeight.Location = new System.Drawing.Point(8, 68);
			this.lblUnitHeight.Name = "lblUnitHeight";
			this.lblUnitHeight.Size = new System.Drawing.Size(120, 16);
			this.lblUnitHeight.Text = "工程の高さ";
			// 
			// nudUnitHeight
			// 
			this.nudUnitHeight.Location = new System.Drawing.Point(136, 66);
			this.nudUnitHeight.Maximum = new System.Decimal(100);
			this.nudUnitHeight.Minimum = new System.Decimal(10);
			this.nudUnitHeight.Name = "nudUnitHeight";
			this.nudUnitHeight.Size = new System.Drawing.Size(72, 19);
			this.nudUnitHeight.TabIndex = 2;
			// 
			// btnBackColor
			// 
			this.btnBackColor.Location = new System.Drawing.Point(8, 92);
			this.btnBackColor.Name = "btnBackColor";
			this.btnBackColor.Size = new System.Drawing.Size(200, 22);
			this.btnBackColor.TabIndex = 3;
			this.btnBackColor.Text = "背景色";
			this.btnBackColor.Click += new System.EventHandler(this.btnColor_Click);
			// 
			// btnForeColor
			// 
			this.btnForeColor.Location = new System.Drawing.Point(8, 118);
			this.btnForeColor.Name = "btnForeColor";
			this.btnForeColor.Size = new System.Drawing.Size(200, 22);
			this.btnForeColor.TabIndex = 4;
			this.btnForeColor.Text = "文字色";
			this.btnForeColor.Click += new System.EventHandler(this.btnColor_Click);
			// 
			// btnChildColor
			// 
			this.btnChildColor.Location = new System.Drawing.Point(8, 144);
			this.btnChildColor.Name = "btnChildColor";
			this.btnChildColor.Size = new System.Drawing.Size(200, 22);
			this.btnChildColor.TabIndex = 5;
			this.btnChildColor.Text = "子工程線色";
			this.btnChildColor.Click += new System.EventHandler(this.btnColor_Click);
			// 
			// lblChildWidth
			// 
			this.lblChildWidth.Location = new System.Drawing.Point(8, 174);
			this.lblChildWidth.Name = "lblChildWidth";
			this.lblChildWidth.Size = new System.Drawing.Size(120, 16);
			this.lblChildWidth.Text = "子工程線幅";
			// 
			// nudChildWidth
			// 
			this.nudChildWidth.Location = new System.Drawing.Point(136, 172);
			this.nudChildWidth.Maximum = new System.Decimal(5);
			this.nudChildWidth.Name = "nudChildWidth";
			this.nudChildWidth.Size = new System.Drawing.Size(72, 19);
			this.nudChildWidth.TabIndex = 6;
			// 
			// btnFont
			// 
			this.btnFont.Location = new System.Drawing.Point(8, 200);
			this.btnFont.Name = "btnFont";
			this.btnFont.Size = new System.Drawing.Size(200, 24);
			this.btnFont.TabIndex = 7;
			this.btnFont.Click += new System.EventHandler(this.btnFont_Click);
			// 
			// gbName
			// 
			this.gbName.Location = new System.Drawing.Point(8, 148);
			this.gbName.Name = "gbName";
			this.gbName.Size = new System.Drawing.Size(216, 96);
			this.gbName.TabIndex = 2;
			this.gbName.TabStop = false;
			this.gbName.Text = "工程名メニュー";
			// 
			// gbInport
			// 
			this.gbInport.Controls.Add(this.tbInport);
			this.gbInport.Controls.Add(this.btnInport);
			this.gbInport.Location = new System.Drawing.Point(8, 252);
			this.gbInport.Name = "gbInport";
			this.gbInport.Size = new System.Drawing.Size(440, 48);
			this.gbInport.TabIndex = 3;
			this.gbInport.TabStop = false;
			this.gbInport.Text = "工程取込みフォルダー";
			// 
			// tbInport
			// 
			this.tbInport.Location = new System.Drawing.Point(8, 18);
			this.tbInport.Name = "tbInport";
			this.tbInport.Size = new System.Drawing.Size(344, 19);
			this.tbInport.TabIndex = 0;
			// 
			// btnInport
			// 
			this.btnInport.Location = new System.Drawing.Point(360, 16);
			this.btnInport.Name = "btnInport";
			this.btnInport.Size = new System.Drawing.Size(72, 22);
			this.btnInport.TabIndex = 1;
			this.btnInport.Text = "参照";
			this.btnInport.Click += new System.EventHandler(this.btnInport_Click);
			// 
			// btnOK
			// 
			this.btnOK.DialogResult = System.Windows.Forms.DialogResult.OK;
			this.btnOK.Location = new System.Drawing.Point(280, 310);
			this.btnOK.Name = "btnOK";
			this.btnOK.Size = new System.Drawing.Size(80, 24);
			this.btnOK.TabIndex = 4;
			this.btnOK.Text = "OK";
			this.btnOK.Click += new System.EventHandler(this.btnOK_Click);
			// 
			// btnCancel
			// 
			this.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel;
			this.btnCancel.Location = new System.Drawing.Point(368, 310);
			this.btnCancel.Name = "btnCancel";
			this.btnCancel.Size = new System.Drawing.Size(80, 24);
			this.btnCancel.TabIndex = 5;
			this.btnCancel.Text = "キャンセル";
			// 
			// fmSystem
			// 
			this.AcceptButton = this.btnOK;
			this.AutoScaleBaseSize = new System.Drawing.Size(5, 12);
			this.CancelButton = this.btnCancel;
			this.ClientSize = new System.Drawing.Size(456, 342);
			this.Controls.Add(this.gbView);
			this.Controls.Add(this.gbNew);
			this.Controls.Add(this.gbName);
			this.Controls.Add(this.gbInport);
			this.Controls.Add(this.btnOK);
			this.Controls.Add(this.btnCancel);
			this.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog;
			this.MaximizeBox = false;
			this.MinimizeBox = false;
			this.Name = "fmSystem";
			this.ShowInTaskbar = false;
			this.StartPosition = System.Windows.Forms.FormStartPosition.Manual;
			this.Text = "設定";
			this.gbView.ResumeLayout(false);
			this.gbNew.ResumeLayout(false);
			this.gbInport.ResumeLayout(false);
			this.ResumeLayout(false);

		}
		#endregion

		//工程名メニュー（Name[0]〜Name[5]）の入力欄
		private void CreateNameBoxes()
		{
			tbName = new TextBox[6];
			for(int i=0; i<tbName.Length; i++)
			{
				tbName[i] = new TextBox();
				tbName[i].Name = "tbName"+i.ToString();
				// Six boxes in two columns and three rows. For i=3, Left = 8+1*104 = 112 and Top =
				// 18+1*24 = 42.
				tbName[i].Left = 8 + (i % 2) * 104;
				tbName[i].Top = 18 + (i / 2) * 24;
				tbName[i].Width = 96;
				tbName[i].ImeMode = System.Windows.Forms.ImeMode.On;
				gbName.Controls.Add(tbName[i]);
			}
		}
		private void SetValue(NumericUpDown nud, int v)
		{
			// For example, a TableWidth of 50 against a Minimum of 100 becomes 100, and 6000
			// against a Maximum of 5000 becomes 5000.
			if(v < nud.Minimum)v = Convert.ToInt32(nud.Minimum);
			if(nud.Maximum < v)v = Convert.ToInt32(nud.Maximum);
			nud.Value = v;
		}
		private void ShowColorAndFont()
		{
			btnBackColor.BackColor = sp.BackColor;
			btnForeColor.BackColor = sp.ForeColor;
			// The foreground button's text is drawn in the background colour, which previews the
			// pair as a new item would look.
			btnForeColor.ForeColor = sp.BackColor;
			btnChildColor.BackColor = sp.ChildColor;
			btnFont.Font = sp.Font;
			// The caption shows the font's name and its size in points.
			btnFont.Text = "フォント ： "+sp.Font.Name+" "+sp.Font.SizeInPoints.ToString()+"pt";
		}
		private void btnColor_Click(object sender, System.EventArgs e)
		{
			// One handler serves all three colour buttons, and any sender other than the back or
			// fore button is treated as the child-line colour.
			if(sender == btnBackColor)colorDialog1.Color = sp.BackColor;
			else if(sender == btnForeColor)colorDialog1.Color = sp.ForeColor;
			else colorDialog1.Color = sp.ChildColor;
			// On Cancel nothing in sp changes.
			if(colorDialog1.ShowDialog(this) == DialogResult.Cancel)return;
			if(sender == btnBackColor)sp.BackColor = colorDialog1.Color;
			else if(sender == btnForeColor)sp.ForeColor = colorDialog1.Color;
			else sp.ChildColor = colorDialog1.Color;
			ShowColorAndFont();
		}
		private void btnFont_Click(object sender, System.EventArgs e)
		{
			fontDialog1.Font = sp.Font;
			if(fontDialog1.ShowDialog(this) == DialogResult.Cancel)return;
			sp.Font = fontDialog1.Font;
			ShowColorAndFont();
		}
		private void btnInport_Click(object sender, System.EventArgs e)
		{
			string dir = tbInport.Text;
			// With an empty import box, the folder part of the caller's path is offered instead.
			// SelectedPath is set only for a folder that exists.
			if(dir == "" && FileDirectory != "")dir = Path.GetDirectoryName(FileDirectory);
			if(dir != "" && Directory.Exists(dir))folderBrowserDialog1.SelectedPath = dir;
			if(folderBrowserDialog1.ShowDialog(this) == DialogResult.Cancel)return;
			tbInport.Text = folderBrowserDialog1.SelectedPath;
		}
		//パスワードは読込んだ値のまま書き戻す
		private void btnOK_Click(object sender, System.EventArgs e)
		{
			// btnOK carries DialogResult.OK, so the form closes after this handler has saved.
			sp.OnlyOne = chkOnlyOne.Checked;
			sp.ScrollPitch = Convert.ToInt32(nudScrollPitch.Value);
			sp.WidenPitch = Convert.ToInt32(nudWidenPitch.Value);
			sp.rbTitle = rbTitle.Checked;
			sp.rbMemo = rbMemo.Checked;
			sp.TitleWidth = Convert.ToInt32(nudTitleWidth.Value);
			sp.TableWidth = Convert.ToInt32(nudTableWidth.Value);
			sp.UnitHeight = Convert.ToInt32(nudUnitHeight.Value);
			sp.ChildWidth = Convert.ToInt32(nudChildWidth.Value);
			// Exactly six names are always written, empty ones included, replacing whatever array
			// was read.
			string[] t = new string[6];
			for(int i=0; i<t.Length; i++)t[i] = tbName[i].Text;
			sp.Name = t;
			sp.InportFileDirectory = tbInport.Text;
			c_Bfs bf = new c_Bfs(Application.StartupPath+@"\SystemPr");
			bf.Write(sp);
			bf.Dispose();
		}
	}
}
