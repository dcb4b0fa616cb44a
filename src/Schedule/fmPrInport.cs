/*
 * Lets the user pick a saved schedule file (*.sdl) and loads it for insertion. The constructor
 * chooses a folder from the system settings file and lists its *.sdl files. GetPr then shows the
 * form modally. Double-click, the import button or the browse dialog stores a full path in
 * FileName and sets DialogResult to OK, which closes the form. GetPr finally deserializes that
 * file as a Parameter, and returns null on cancel or on any read failure.
 */
using System;
using System.Drawing;
using System.ComponentModel;
using System.Windows.Forms;
using System.IO;
namespace Schedule
{
	/// <summary>
	/// 工程挿入（取込み）：保存済みの工程表（*.sdl）を選んで読込む画面
	/// </summary>
	public class fmPrInport : System.Windows.Forms.Form
	{
		/// <summary>
		/// Empty means no folder is known; the list then stays empty, and only browsing can choose
		/// a file.
		/// </summary>
		private string InportDirectory="";
		/// <summary>
		/// Full path of the chosen file, set just before DialogResult becomes OK; GetPr treats an
		/// empty value as nothing chosen.
		/// </summary>
		private string FileName="";
		private System.Windows.Forms.Label lblDirectory;
		private System.Windows.Forms.ListBox lbFiles;
		private System.Windows.Forms.Button btnRefer;
		private System.Windows.Forms.Button btnOK;
		private System.Windows.Forms.Button btnCancel;
		private System.Windows.Forms.OpenFileDialog openFileDialog1;
		/// <summary>
		/// 必要なデザイナ変数です。
		/// </summary>
		private System.ComponentModel.Container components = null;

		public fmPrInport(int x, int y)
		{
			InitializeComponent();
			this.Left = x+20;
			this.Top = y+40;
			c_Bfs bf = new c_Bfs(Application.StartupPath+@"\SystemPr");
			SystemPrm8 sp=(SystemPrm8)bf.Read();bf.Dispose();
			//取込みフォルダー未設定の場合は最後に保存した工程表のフォルダー
			if(sp.InportFileDirectory!=null && sp.InportFileDirectory!="")InportDirectory=sp.InportFileDirectory;
			else if(sp.FileDirectory!=null && sp.FileDirectory!="")InportDirectory=Path.GetDirectoryName(sp.FileDirectory);
			ShowFiles();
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
			this.lblDirectory = new System.Windows.Forms.Label();
			this.lbFiles = new System.Windows.Forms.ListBox();
			this.btnRefer = new System.Windows.Forms.Button();
			this.btnOK = new System.Windows.Forms.Button();
			this.btnCancel = new System.Windows.Forms.Button();
			this.openFileDialog1 = new System.Windows.Forms.OpenFileDialog();
			this.SuspendLayout();
			// 
			// lblDirectory
			// 
			this.lblDirectory.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D;
			this.lblDirectory.Location = new System.Drawing.Point(8, 8);
			this.lblDirectory.Name = "lblDirectory";
			this.lblDirectory.Size = new System.Drawing.Size(304, 18);
			this.lblDirectory.TabIndex = 0;
			// 
			// lbFiles
			// 
			this.lbFiles.ItemHeight = 12;
			this.lbFiles.Location = new System.Drawing.Point(8, 32);
			this.lbFiles.Name = "lbFiles";
			this.lbFiles.Size = new System.Drawing.Size(304, 172);
			this.lbFiles.TabIndex = 1;
			this.lbFiles.DoubleClick += new System.EventHandler(this.btnOK_Click);
			// 
			// btnRefer
			// 
			this.btnRefer.Location = new System.Drawing.Point(8, 212);
			this.btnRefer.Name = "btnRefer";
			this.btnRefer.Size = new System.Drawing.Size(80, 24);
			this.btnRefer.TabIndex = 2;
			this.btnRefer.Text = "参照...";
			this.btnRefer.Click += new System.EventHandler(this.btnRefer_Click);
			// 
			// btnOK
			// 
			this.btnOK.Location = new System.Drawing.Point(144, 212);
			this.btnOK.Name = "btnOK";
			this.btnOK.Size = new System.Drawing.Size(80, 24);
			this.btnOK.TabIndex = 3;
			this.btnOK.Text = "取込み";
			this.btnOK.Click += new System.EventHandler(this.btnOK_Click);
			// 
			// btnCancel
			// 
			this.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel;
			this.btnCancel.Location = new System.Drawing.Point(232, 212);
			this.btnCancel.Name = "btnCancel";
			this.btnCancel.Size = new System.Drawing.Size(80, 24);
			this.btnCancel.TabIndex = 4;
			this.btnCancel.Text = "キャンセル";
			// 
			// fmPrInport
			// 
			this.AcceptButton = this.btnOK;
			this.AutoScaleBaseSize = new System.Drawing.Size(5, 12);
			this.CancelButton = this.btnCancel;
			this.ClientSize = new System.Drawing.Size(320, 244);
			this.Controls.Add(this.lblDirectory);
			this.Controls.Add(this.lbFiles);
			this.Controls.Add(this.btnRefer);
			this.Controls.Add(this.btnOK);
			this.Controls.Add(this.btnCancel);
			this.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog;
			this.MaximizeBox = false;
			this.MinimizeBox = false;
			this.Name = "fmPrInport";
			this.ShowInTaskbar = false;
			this.StartPosition = System.Windows.Forms.FormStartPosition.Manual;
			this.Text = "工程の取込み";
			this.ResumeLayout(false);

		}
		#endregion

		/// <summary>
		/// 取込む工程表を選ばせて読込む。キャンセルまたは読込失敗の場合は null
		/// </summary>
		public Parameter GetPr()
		{
			// btnCancel's DialogResult and the form's CancelButton make Cancel or Esc return
			// Cancel here.
			if(ShowDialog() != DialogResult.OK || FileName == "")return null;
			Parameter ip = null;
			// Any exception while opening, reading or casting is turned into null, so one error
			// message covers every failure.
			try{c_Bfs bf = new c_Bfs(FileName);ip = (Parameter)bf.Read();bf.Dispose();}
			catch{ip = null;}
			if(ip == null)
			{
				MessageBox.Show(Path.GetFileName(FileName)+" のデータ読込に失敗しました。","エラー",MessageBoxButtons.OK);
				return null;
			}
			// The returned Parameter always has OnEdit false, whatever value was saved in the
			// file.
			ip.OnEdit = false;
			return ip;
		}
		private void ShowFiles()
		{
			lbFiles.Items.Clear();
			lblDirectory.Text = InportDirectory;
			// The label still shows the folder, even an empty one, when the list cannot be filled.
			if(InportDirectory=="" || !Directory.Exists(InportDirectory))return;
			string[] fs = Directory.GetFiles(InportDirectory,"*.sdl");
			// All paths share one folder, so sorting the full paths orders the list by file name.
			Array.Sort(fs);
			for(int i=0; i<fs.Length; i++)lbFiles.Items.Add(Path.GetFileName(fs[i]));
			// Preselecting the first file lets Enter, through AcceptButton, import it at once.
			if(0 < fs.Length)lbFiles.SelectedIndex = 0;
		}
		private void btnRefer_Click(object sender, System.EventArgs e)
		{
			if(InportDirectory!="" && Directory.Exists(InportDirectory))openFileDialog1.InitialDirectory = InportDirectory;
			openFileDialog1.Filter = "schedule files (*.sdl)|*.sdl";
			// Choosing a file here accepts immediately; the chosen file may lie outside
			// InportDirectory, which is why FileName keeps the full path.
			if(openFileDialog1.ShowDialog(this)==DialogResult.Cancel || openFileDialog1.FileName=="")return;
			FileName = openFileDialog1.FileName;
			DialogResult = DialogResult.OK;
		}
		private void btnOK_Click(object sender, System.EventArgs e)
		{
			// With no selection, the click or double-click does nothing and the form stays open.
			if(lbFiles.SelectedIndex < 0)return;
			// The list holds bare names, so the folder is joined back on to form the path.
			FileName = Path.Combine(InportDirectory,(string)lbFiles.SelectedItem);
			DialogResult = DialogResult.OK;
		}
	}
}
