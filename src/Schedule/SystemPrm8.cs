using System;

namespace Schedule {
    /// <summary>
    /// Same fields in the same order as SystemPrm, followed by four more, so a newer settings
    /// record is a superset of the older one.
    /// </summary>
    [System.Serializable]
    public struct SystemPrm8 {
        public bool OnlyOne;       // １スケジュールのみ可能
        public int fmLeft;          // フォームポジション Ｌｅｆｔ
        public int fmTop;           // フォームポジション Ｔｏｐ
        public int fmWidth;         // フォームポジション Ｗｉｄｔｈ
        public int fmHeight;        // フォームポジション Ｈｅｉｇｈｔ
        public int TitleWidth;      // 項目名領域の幅
        public int TableWidth;      // 日付領域の幅
        public int UnitHeight;      // セルの高さ
        public int ChildWidth;      // 項目名欄の幅
        public System.Drawing.Color BackColor;      // 背景色
        public System.Drawing.Color ForeColor;      // 文字色
        public System.Drawing.Color ChildColor;     // 項目領域文字色
        public System.Drawing.Font Font;            // フォント
        public string FileDirectory;                // ディレクトリ名
        public string PassWord;                     // パスワード
        public string PassWordB;                    // マスターパスワード
        public string Version;                      // プログラムバージョン
        public string[] Name;                       // アカウント名
        public string InportFileDirectory;          // インポートフォルダー
        public bool InportState;                    // システムドライブにインポート  
        /// <summary>
        /// Fields after InportState are the only additions over SystemPrm; when copying from an
        /// older record they start at zero or false.
        /// </summary>
        public int ScrollPitch;                     // スクロールピッチ
        /// <summary>
        /// Zoom step, kept beside ScrollPitch as a matching pitch value.
        /// </summary>
        public int WidenPitch;
        public bool rbTitle;                        // 出力部　タイトル
        public bool rbMemo;                         // 出力部　メモ
    }
}
