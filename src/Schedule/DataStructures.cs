/*
 * Saves and loads objects as binary files, limiting which types may be loaded. Captures a form's
 * on-screen image for printing, preview and the clipboard. Also builds and checks time-based
 * license keys, and holds the serializable settings of one schedule table. Parameter's constructor
 * uses c_Bfs to load a SystemPrm8 object from the file SystemPr in the startup directory. Every
 * public capture method in ImageOutPut fills the shared memoryImage, which the print handler draws
 * later. Cipher and DeCipher share Splay and UnSplay, which map digits and letters onto one
 * contiguous code range.
 */
using System;
using System.IO;
using System.Windows.Forms;
using System.Runtime.Serialization;
using System.Runtime.InteropServices;
using System.Runtime.Serialization.Formatters.Binary;
using Microsoft.Win32;
using System.Drawing;
using System.Drawing.Printing;

namespace Schedule
{
	#region Bfs

	public class c_Bfs:IDisposable
	{
		string fn;
		public c_Bfs(string FileName)
		{
			this.fn=FileName;
		}
		/// <summary>
		/// Overwrites the file with the serialized object graph and returns true once Serialize
		/// completes; exceptions from opening or serializing reach the caller.
		/// </summary>
		public bool Write(object O)
		{
			BinaryFormatter bf=new BinaryFormatter();
			Stream sm=new FileStream(fn,FileMode.Create,FileAccess.Write,FileShare.None);
			bf.Serialize(sm,O);
			sm.Close();
			return true;
		}
		public object Read()
		{
			// The file is opened outside the try block, so a missing or locked file throws to the
			// caller instead of returning null.
			Stream sm=new FileStream(fn,FileMode.Open,FileAccess.Read,FileShare.Read);
			try
			{
				BinaryFormatter bf=new BinaryFormatter();
				// Every type named in the stream passes through AllowedTypesBinder, so a stream
				// holding any other type fails here and Read returns null.
				bf.Binder=new AllowedTypesBinder();
				object Ds=bf.Deserialize(sm);
				sm.Close();
				return Ds;
			}
			catch
			{
				sm.Close();
				return null;
			}
		}
		public void Dispose()
		{
		}

		/// <summary>
		/// 読み込み可能な型の制限
		/// </summary>
		private sealed class AllowedTypesBinder:SerializationBinder
		{
			/// <summary>
			/// Accepts types from this assembly and from the assembly that defines Color. From the
			/// core library it accepts only public, non-delegate types in the System,
			/// System.Collections or System.Globalization namespaces. A name that cannot be
			/// resolved, or any other type, throws.
			/// </summary>
			public override Type BindToType(string assemblyName,string typeName)
			{
				Type t=Type.GetType(typeName+", "+assemblyName,false);
				if(t!=null)
				{
					if(t.Assembly==typeof(c_Bfs).Assembly || t.Assembly==typeof(Color).Assembly)
					{
						return t;
					}
					if(t.Assembly==typeof(object).Assembly && (t.IsPublic || t.IsNestedPublic)
						&& !typeof(Delegate).IsAssignableFrom(t)
						&& (t.Namespace=="System" || t.Namespace=="System.Collections" || t.Namespace=="System.Globalization"))
					{
						return t;
					}
				}
				throw new SerializationException("許可されていない型です。");
			}
		}
	}
	
	#endregion

	#region ImageOutPut

	public class ImageOutPut
	{
		/// <summary>
		/// Set by CaptureScreen and read by the PrintPage handler, so a capture must happen before
		/// printing or previewing; until then it is null.
		/// </summary>
		private Bitmap memoryImage;
		private Form Fm;
		[DllImport("gdi32.dll")]
		public static extern long BitBlt(IntPtr hdcDest,int nXDest,int nYDest,int nWidth,
										int nHeight,IntPtr hdcSrc,int nXSrc,int nYSrc,int dwRop);

		private PrintDocument printDocument1 = new PrintDocument();
		private PrintDialog printDialog1 = new PrintDialog();
		private PrintPreviewDialog printPreviewDialog1 = new PrintPreviewDialog();
		private PageSetupDialog pageSetupDialog1 = new PageSetupDialog();
    
		public ImageOutPut(Form f)
		{
			// printDocumentイベントハンドラの登録
			printDocument1.PrintPage +=new PrintPageEventHandler(printDocument1_PrintPage);

			printDialog1.Document = printDocument1;
			printPreviewDialog1.Document = printDocument1;
			pageSetupDialog1.Document = printDocument1;
			this.Fm=f;

		}

		/// <summary>
		/// スクリーンをキャプチャーする
		/// </summary>
		private void CaptureScreen(int x,int y,int w,int h )
		{
			// The bitmap takes the size of the whole form, while the copied area is the client
			// rectangle enlarged by w and h, taken from offset (x, y) of the form's device
			// context.
			Graphics myGraphics = Fm.CreateGraphics();
			Size s              = Fm.Size;

			memoryImage         = new Bitmap(s.Width, s.Height, myGraphics);
			Graphics memoryGM   = Graphics.FromImage(memoryImage);
    
			IntPtr dc1          = myGraphics.GetHdc();
			IntPtr dc2          = memoryGM.GetHdc();

			BitBlt(dc2,0,0,Fm.ClientRectangle.Width+w,Fm.ClientRectangle.Height+h,dc1,x,y,13369376);

			// Both device contexts must be released before their Graphics objects are disposed and
			// before the bitmap is used elsewhere.
			myGraphics.ReleaseHdc(dc1);
			memoryGM.ReleaseHdc(dc2);
			memoryGM.Dispose();
			myGraphics.Dispose();
			Clipboard.SetDataObject(memoryImage);
		}

		/// <summary>
		/// 印刷ボタンの印刷
		/// </summary>
		private void printDocument1_PrintPage(object sender, System.Drawing.Printing.PrintPageEventArgs e)
		{
			try
			{
				// Draws at the page origin at the bitmap's own size, with no scaling to the page.
				// A null memoryImage ends up in the message box below.
				e.Graphics.DrawImage(memoryImage, 0,0);
			}
			catch(System.Exception ex)
			{
				MessageBox.Show(ex.Message,"確認",MessageBoxButtons.OK);
			}
		}

		/// <summary>
		/// 印刷ボタン
		/// </summary>
		public void Print(int x,int y,int w,int h)
		{
			try
			{
				CaptureScreen(x,y,w,h);
				printDocument1.Print();
			}
			catch(System.Exception ex)
			{
				MessageBox.Show(ex.Message,"確認",MessageBoxButtons.OK);
			}
		}
		
		/// <summary>
		/// プレビューボタン     
		/// </summary>
		public void Preview(int x,int y,int w,int h)
		{
			CaptureScreen(x,y,w,h);
			// Opens the preview without blocking (Show, not ShowDialog). The preview renders the
			// image just captured through the same PrintPage handler.
			printPreviewDialog1.Show();
		}

		/// <summary>
		/// クリップボード設定ボタン  
		/// </summary>
		public void SetClipboard(int x,int y,int w,int h)
		{
			CaptureScreen(x,y,w,h);
			Clipboard.SetDataObject(memoryImage);
		}

		/// <summary>
		/// プリンター設定ボタン
		/// </summary>
		public void PageSetup()
		{
			pageSetupDialog1.ShowDialog();
		}
	}

	#endregion

	#region Key Generate

	/// <summary>
	/// キージェネレータクラス
	/// </summary>
	public class Key
	{
		string AppName;

		/// <summary>
		/// Constructor
		/// </summary>
		/// <param name="an">アプリケーション名</param>
		public Key(string an)
		{
			this.AppName=an;
		}

		/// <summary>
		/// パスワード生成
		/// </summary>
		/// <returns>パスワード</returns>
		/// <param name="grade">ライセンスの種類</param>
		public string CreatePassWord(int grade)
		{
			// The startup directory's creation time, formatted as minutes, hours and seconds
			// ("mmhhss"), is the plain text that IsPassWordRight later decodes and compares.
			DirectoryInfo dri=new DirectoryInfo(Application.StartupPath);
			// The key is one identifying letter followed by that text enciphered grade times. Each
			// cycle of Cipher inserts one marker character.
			return GetSystemStartTime() + 
				Cipher(string.Format("{0:mmhhss}",dri.CreationTime),grade);
		}

		/// <summary>
		/// ディレクトリ作成日時から識別文字生成
		/// </summary>
		public string GetSystemStartTime()
		{
			// Falls back to the root of the startup path when the system directory is an empty
			// string.
			DirectoryInfo dri=new DirectoryInfo(Environment.SystemDirectory!=""?Environment.SystemDirectory:Path.GetPathRoot(Application.StartupPath));
			string ct=dri.CreationTime.ToShortDateString();
			char[] ch="/".ToCharArray();
			// Relies on the short date string containing "/" separators; otherwise sprs[1] throws,
			// and a non-digit character makes Convert.ToInt32 throw.
			string[] sprs=ct.Split(ch);
			string lbl=sprs[0]+sprs[1]+sprs[2];

			int tl=0;
			// Sums the digits from index 2 onward. For lbl "123456": 3+4+5+6=18, and 65+18=83
			// gives "S".
			for(int i=2;i<lbl.Length;i++)
			{
				tl+=Convert.ToInt32(lbl.Substring(i,1));
			}
			return Convert.ToString((char)(65+tl));
		}

		/// <summary>
		/// 有効期限の照合
		/// </summary>
		/// <param name="TimeLimit">有効期限日付</param>
		/// <returns>判定（TRUE：まだ有効）</returns>
		public bool IsInValidityTerm(DateTime TimeLimit)
		{
			if(DateTime.Now>TimeLimit)
			{
				MessageBox.Show(AppName+"はバージョンの有効期限切れです、\r\n"+
					"お手数ですが、以下のサイトで最新情報を御確認ください。\r\n"+
					"( http://www.software-vendor.example/ )",
					"お侘び",MessageBoxButtons.OK,MessageBoxIcon.Warning);
				return false;
			}
			return true;
		}

		/// <summary>
		/// 試用期間の照合
		/// </summary>
		/// <param name="days">試用日数</param>
		/// <returns>判定（TRUE：試用可能）</returns>
		public bool IsInTrialTerm(int days)
		{
			DirectoryInfo dri=new DirectoryInfo(Application.StartupPath);
			// Counts whole elapsed days, so with days=30, a directory created 30 days and some
			// hours ago still passes, while one created 31 days ago fails.
			if((DateTime.Now-dri.CreationTime).Days>days)
			{
				MessageBox.Show("試用期間が終了しました。",
					"お侘び",MessageBoxButtons.OK,MessageBoxIcon.Warning);
				return false;
			}
			return true;
		}

		/// <summary>
		/// パスワードの照合
		/// </summary>
		/// <param name="PassWord">文字列</param>
		/// <returns>判定（TRUE：一致）</returns>
		public bool IsPassWordRight(string PassWord)
		{
			// A fixed string is accepted before any decoding is done.
			if(PassWord=="MASTER_PASSWORD_PLACEHOLDER")
			{
				return true;
			}
			DirectoryInfo dri=new DirectoryInfo(Application.StartupPath);
			// Decodes with 3 cycles and compares the result with the "mmhhss" text of the startup
			// directory's creation time.
			if(CompareDateTime(PassWord,3,dri.CreationTime))
			{
				return true;
			}
			return false;
		}

		/// <summary>
		/// 文字列を暗号化する
		/// </summary>
		/// <param name="s">文字列</param>
		/// <returns>暗号化した文字</returns>
		public string Cipher(string s,int cycle)
		{
			string cs=s;
			// Each cycle enciphers the previous cycle's output with a fresh ptn from random(). Any
			// character that is not a digit or an ASCII letter makes the whole result an empty
			// string.
			for(int c=0;c<cycle;c++)
			{
				int ptn=random();
				char[] st=cs.ToCharArray();
				cs="";
				byte a=0;
				int dvr=0;
				for(byte j=(byte)st.Length,i=0;i<j;i++)
				{
					a=(byte)st[i];
					if(a<48||a>122)return "";
					if(a>57&&a<65)return "";
					if(a>90&&a<97)return "";
					// After Splay, all allowed characters lie in 48..109. The character is then
					// shifted by its index, by ptn and, at even indexes, by the length. Values
					// above 109 wrap back by 62.
					a=Splay(a);					
					a+=i;
					a=(byte)(a+ptn);
					Math.DivRem(i,2,out dvr);
					if(dvr==0)a+=j;
					if(a>109)a=(byte)(47+(a-109));
					a=UnSplay(a);
					// Before index 3, a marker that carries ptn is inserted: 90-ptn in even cycles
					// and 97+ptn in odd ones. For "123456" with ptn 8 in cycle 0, index 0 gives
					// '1' 49+0+8+6=63, which becomes 'F', and the marker is 'R'.
					if(i==3)
					{
						int l = 97 + ptn;
						Math.DivRem(c,2,out dvr);
						if(dvr==0)l = 90 - ptn;
						cs+=(char)l;
					}
					cs+=(char)a;
				}
			}
			return cs;
		}

		/// <summary>
		/// 時間によるランダムの生成ルーチン
		/// </summary>
		public int random()
		{
			// Each factor comes from the tens digit of the current minute or second, with 0
			// replaced by 3, so the result lies between 1 and 25.
			byte a=(byte)(System.DateTime.Now.TimeOfDay.Minutes/10);
			if(a<1 || a>5) a=3;
			byte b=(byte)(System.DateTime.Now.TimeOfDay.Seconds/10);
			if(b<1 || b>5) b=3;

			return a*b;
		}

		/// <summary>
		/// 文字列を復号化する
		/// </summary>
		/// <param name="s">文字列</param>
		/// <returns>復号化した文字</returns>
		public string DeCipher(string s,int cycle)
		{
			// Strings that are null or shorter than two characters return the cycle number as
			// text.
			if(s==null || s.Length<2)return cycle.ToString();
			string cs=s;
			if(cycle==2)
			{
				cs=cs.Substring(1);
			}
			for(int c=0;c<cycle;c++)
			{
				if(s.Length==0)return "";
				byte a=0;
				int dvr=0;
				char[] st=cs.ToCharArray();
				cs="";
				// Reads ptn back from the marker at index 3. Decoding pass c undoes encoding pass
				// cycle-1-c, and (c+1+cycle) has the same parity as that pass, so the same marker
				// rule selects the formula.
				byte ptn=(byte)((int)st[3]-97);

				Math.DivRem(c+1+cycle,2,out dvr);
				if(dvr==0)ptn=(byte)(90-(int)st[3]);
				for(byte j=(byte)st.Length,i=0;i<j;i++)
				{
					if(i!=3)
					{
						a=Splay((byte)st[i]);
						a-=i;
						// Characters after the removed marker sit one index further right than
						// when they were enciphered. Adding 1 back, and testing odd rather than
						// even indexes past 3, restores the original index for the shift and the
						// length term.
						if(i>3)a++;
						a-=ptn;
						Math.DivRem(i,2,out dvr);
						if(i<3&&dvr==0)a-=(byte)(j-1);
						if(i>3&&dvr!=0)a-=(byte)(j-1);
						// Reverses Cipher's wrap by adding 62 back.
						if(a<48)a=(byte)(109-(47-a));
						a=UnSplay(a);
						cs+=(char)a;
					}
				}
			}
			return cs;
		}

		/// <summary>
		/// 時間の復号化と照合ルーチン
		/// </summary>
		public bool CompareDateTime(string s1,int c1,DateTime dt)
		{
			if(DeCipher(s1.Trim(),c1)==string.Format("{0:mmhhss}",dt))
			{
				return true;
			}
			return false;
		}

		/// <summary>
		/// 復号化と比較
		/// </summary>
		/// <param name="s1">文字列１</param>
		/// <param name="c1">サイクル１</param>
		/// <param name="s2">文字列２</param>
		/// <param name="c2">サイクル２</param>
		/// <returns>旨く行った場合TRUE</returns>
		public bool CompareCipher(string s1,int c1 ,string s2,int c2)
		{
			// Both strings are trimmed and decoded with their own cycle counts. Only the decoded
			// texts are compared.
			if(DeCipher(s1.Trim(),c1)==DeCipher(s2.Trim(),c2))
			{
				return true;
			}
			return false;
		}

		#region Calculator

		/// <summary>
		/// 文字分割
		/// </summary>
		private byte Splay(byte b)
		{
			// Maps 'A'..'Z' to 58..83 and 'a'..'z' to 84..109, so that digits and letters form the
			// single range 48..109. UnSplay is its inverse.
			if     (b>64 && b<91)  b -= 7;
			else if(b>96 && b<123) b -= 13;
			return b;
		}
		
		/// <summary>
		/// 文字合成
		/// </summary>
		private byte UnSplay(byte b)
		{
			if     (b>57 && b<84)   b += 7;
			else if(b>83 && b<110)  b += 13;
			return b;
		}

		#endregion
	}

	#endregion

	#region 日程データ

	/// <summary>
	/// TableUnit Parameter 
	/// </summary>
	[Serializable]
	public class Parameter
	{
		public bool OnEdit;								//データ編集モード
		public bool ShowTitle;							//データタイトル表示
		public int TitleWidth;							//データタイトル幅
		public int TableWidth;							//テーブル幅
		public int UnitHeight;							//ユニットテーブルの高さ
		public int UnitAlign;							//文字表示配置
		public string Text;								//データ名称
		public string Memo;								//メモ
		public int TodayLabel;							//今日タイトル表示
		public Color bColor;							//背景
		public Color fColor;							//文字
		public Color cColor;							//カーソル
		public int cWidth;								//カーソル幅
		public Font pFont;								//フォント
		public int FollowUp;							//連立ユニット番号
		public bool Line;								//ラインの表示
		public int Order;								//表示順位
		public int lblLines;							//ユニット文字表示行数
		public DateTime StartDay;						//開始日 
		public DateTime EndDay;							//完了日 
		public int[] Holiday;							//休日判定
		public Parameter[] arParameter;					//日程配列

		/// <summary>
		/// コンストラクタ
		/// </summary>
		public Parameter(int od,DateTime Sdate,DateTime Edate,string Title)
		{
			OnEdit=false;
			ShowTitle=true;
			Memo="";
			lblLines=2;
			FollowUp=-1;
			Order=0;
			SystemPrm8 sp;
			// Loads the shared defaults from SystemPr. If Read returns null, the field reads below
			// throw.
			c_Bfs cs=new c_Bfs(Application.StartupPath+"\\SystemPr");
			sp = (SystemPrm8)cs.Read();
			cs.Dispose();
			TitleWidth=sp.TitleWidth;
			TableWidth=sp.TableWidth;
			UnitHeight=sp.UnitHeight;
			fColor=sp.ForeColor;
			bColor=sp.BackColor;
			cColor=sp.ChildColor;
			cWidth=sp.ChildWidth;
			pFont=sp.Font;
			Text=Title;
			StartDay=Sdate;
			EndDay=Edate;
			Order=od;

			// 日数の算出
			int d=(this.EndDay-this.StartDay).Days+1;
			Holiday=new int[d];
		}
	}

	/// <summary>
	/// ユニット用テキストボックス
	/// </summary>
	public class TextBoxU:TextBox
	{
		public int FollowUp;						//追従ユニット
		public Color ChildColor;					//リンクカーソルの色設定
		public int ChildLineWidth;					//リンクカーソルの幅
	}

	#endregion

}
