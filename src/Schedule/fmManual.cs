/*
 * Shows the usage guide as a read-only, scrollable text window. The text comes from a static
 * string array joined into lines. The window opens at an offset from coordinates the caller passes
 * in.
 */
using System;
using System.Drawing;
using System.ComponentModel;
using System.Windows.Forms;
namespace Schedule
{
	/// <summary>
	/// 取扱説明の表示画面
	/// </summary>
	public class fmManual : System.Windows.Forms.Form
	{
		private System.Windows.Forms.TextBox tbManual;
		/// <summary>
		/// 必要なデザイナ変数です。
		/// </summary>
		private System.ComponentModel.Container components = null;

		/// <summary>
		/// The caller's left and top are shifted by 30 and 50 pixels; StartPosition is Manual, so
		/// these values are not overridden when the form is shown.
		/// </summary>
		public fmManual(int left, int top)
		{
			InitializeComponent();
			this.Left = left+30;
			this.Top = top+50;
			// A multiline TextBox needs CR LF pairs to break lines, so each array element becomes
			// one displayed line.
			tbManual.Text = String.Join("\r\n", Manual);
			// Moves the caret to the start with nothing selected, so the view opens at the top
			// instead of showing highlighted text.
			tbManual.Select(0,0);
		}

		/// <summary>
		/// 使用されているリソースに後処理を実行します。
		/// </summary>
		protected override void Dispose( bool disposing )
		{
			if( disposing )
			{
				// components stays null unless designer-added components create it, hence the
				// check.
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
			this.tbManual = new System.Windows.Forms.TextBox();
			this.SuspendLayout();
			// 
			// tbManual
			// 
			this.tbManual.BackColor = System.Drawing.Color.Cornsilk;
			this.tbManual.Dock = System.Windows.Forms.DockStyle.Fill;
			this.tbManual.Multiline = true;
			this.tbManual.Name = "tbManual";
			this.tbManual.ReadOnly = true;
			this.tbManual.ScrollBars = System.Windows.Forms.ScrollBars.Vertical;
			this.tbManual.TabIndex = 0;
			// 
			// fmManual
			// 
			this.AutoScaleBaseSize = new System.Drawing.Size(5, 12);
			this.ClientSize = new System.Drawing.Size(560, 440);
			this.Controls.Add(this.tbManual);
			this.Name = "fmManual";
			this.StartPosition = System.Windows.Forms.FormStartPosition.Manual;
			this.Text = "取扱説明";
			this.ResumeLayout(false);

		}
		#endregion

		/// <summary>
		/// One element per displayed line; empty strings produce the blank lines between sections,
		/// so editing the guide means editing this array.
		/// </summary>
		private static readonly string[] Manual = {
			"【工程表の新規作成】",
			"　ファイル→新規作成 でファイル名を入力し、表示されたカレンダーの開始日で",
			"　左ボタンを押し、終了日までドラッグしてボタンを離すと工程表が開きます。",
			"　右上の数字で表示する月数を変更できます。",
			"",
			"【開く・保存】",
			"　ファイル→開く で保存した工程表（*.sdl）を開きます。",
			"　他で編集中の工程表は表示のみとなります。",
			"　「保存」で保存します。編集した場合は保存先を選ぶ画面が出ます。",
			"　最上位の工程表を閉じるときにも保存します。",
			"",
			"【工程の操作】",
			"　「工程追加」で最下行に工程を追加します。",
			"　工程（バー）の左側をドラッグすると移動、右側では期間の伸縮です。",
			"　移動して他の工程に重ねて離すと、その工程の後に連結されます。",
			"　工程を右クリックすると次のメニューが出ます。",
			"　　背景色／文字色／フォント／1日追加（時間工程表では10分追加）",
			"　　工程挿入／工程挿入（取込み）：保存済みの工程表を工程として取込む",
			"　　工程削除／子工程線幅・子工程線色：子工程を持つ工程の囲み線",
			"　　区切線／連結解除",
			"",
			"【子工程】",
			"　工程をダブルクリックすると、その工程の子工程表を開きます。",
			"　（無い場合は作成します）",
			"　1日の工程では時間（10分単位）の工程表になります。",
			"",
			"【期間・表示】",
			"　右上の開始日・終了日をクリックすると、工程表の期間を変更できます。",
			"　上部のバーをダブルクリックするとタイトルを変更できます。",
			"　表をダブルクリックすると、タイトル欄の表示／非表示を切替えます。",
			"　タイトル欄を右クリックすると、設定した工程名から選べます。",
			"　左上の欄はメモです。拡大・縮小ボタンで表の幅を変更します。",
			"　マウスホイールで工程表を左右にスクロールします。",
			"",
			"【休日】",
			"　日付をクリックすると、平日→土曜→日曜・祝日→平日 の順に切替わり、",
			"　子工程表にも反映されます。",
			"",
			"【印刷・コピー】",
			"　ファイル→印刷、または「印刷/コピー」の左クリックで印刷プレビューを表示します。",
			"　ファイル→画像コピー、または「印刷/コピー」の右クリックで",
			"　画面をクリップボードにコピーします。",
			"",
			"【設定】",
			"　設定 で新規工程の既定値（幅・高さ・色・フォント）、スクロールピッチ、",
			"　拡大・縮小ピッチ、工程名メニュー、工程取込みフォルダーなどを変更します。",
			"",
			"【終了】",
			"　ファイル→終了 で終了します。画面の位置と大きさは次回に引継ぎます。"
		};
	}
}
